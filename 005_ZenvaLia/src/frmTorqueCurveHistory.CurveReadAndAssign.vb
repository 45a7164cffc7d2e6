' Handles the curve-history form's result-list reassignment, bulk show and hide of chart curves,
' and reading torque/angle curves from the device into two charts. Each grid row is one curve
' slot. Hidden trailing columns hold the trace settings, the received data count, an info string,
' and the chart line index, where -1 means no series is bound. Assigning or reading first resets
' the shared selection fields and calls chartInit. After that, dispChartDataSet binds each curve
' read successfully to a free chart line, and the All ON/OFF buttons and dispChartDataShow toggle
' series visibility through the stored line index.
Imports C1.Win.C1Chart

Partial Public Class frmTorqueCurveHistory
    Inherits System.Windows.Forms.Form

#Region " Member "


    ' line entry area
    Private Enum enmReadArea
        OkArea = 0
        NgArea = 1
    End Enum

#End Region

#Region " Assign Click "
    ''' <summary>
    ''' Opens the assignment dialog for this project and spindle. If the user confirms, it reloads
    ''' the assignment, rebuilds the grid from it and resets every chart binding, so curves read
    ''' earlier are dropped.
    ''' </summary>
    Private Sub ButtonAssign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAssign.Click
        frmFasteningResultAssign2.PIdx = Me.PIdx
        frmFasteningResultAssign2.SIdx = Me.SIdx
        frmFasteningResultAssign2.Sw = 2
        frmFasteningResultAssign2.ShowDialog()
        ' Ret is only True when the dialog was confirmed; on cancel the grid and charts keep their
        ' current state.
        If frmFasteningResultAssign2.Ret = True Then
            assign = GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign4
            unit = GL_System.Project(Me.PIdx).Spindle(Me.SIdx).SysPara.S_PRM_UNIT


            spindle = GL_System.Project(Me.PIdx).Spindle(Me.SIdx)

            ' Resets the line pointers and selection state to the same start values that
            ' ButtonCurveRead_Click uses; -1 marks "no line selected".
            DataType = 0
            lineIdxPointer(0) = 0
            sheetIdxPointer(0) = 0

            selectLineIdx = -1
            svSelectLineIdx = -1

            selectLineID = -1
            svSelectLineID = -1

            selectLinePosA(0) = 0
            selectLinePosB(0) = 0
            selectLinePosA(1) = 0
            selectLinePosB(1) = 0

            chartInit()

            FpSpreadResult.SuspendLayout()

            With FpSpread_SheetResult
                Dim sht As FarPoint.Win.Spread.Model.DefaultSheetDataModel
                sht = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
                ' Setting RowCount to 0 before GRLINEMAX discards the old rows' contents rather
                ' than keeping them in the resized sheet.
                .RowCount = 0
                .RowCount = GRLINEMAX

                'リスト一覧表作成
                assignListMake(assign)

                Dim ln As Integer
                ' Runs after assignListMake, so every row's chart index ends as -1 whatever the
                ' list filled in. No row refers to a chart series until a curve is read.
                For ln = 0 To GRLINEMAX - 1
                    sht.SetValue(ln, .ColumnCount - 1, -1)
                Next

            End With

            FpSpreadResult.ResumeLayout(True)

            getCurveDataCheckBoxDisp(True)

        End If

        ' Reached on both confirm and cancel, so the dialog is disposed after each use.
        frmFasteningResultAssign2.Dispose()

    End Sub
#End Region

#Region " All ON "
    ''' <summary>
    ''' Checks every row that has an assignment and shows its chart series if one is bound. Empty
    ''' rows are unchecked and locked so they cannot be ticked.
    ''' </summary>
    Private Sub ButtonCurveAllOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCurveAllOn.Click

        FpSpreadResult.SuspendLayout()

        With FpSpread_SheetResult
            Dim sht As FarPoint.Win.Spread.Model.DefaultSheetDataModel
            sht = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)

            Dim i As Integer
            Dim str As String
            Dim chartIdx As Integer

            For i = 0 To .RowCount - 1
                str = .Cells(i, .ColumnCount - 3).Text
                str = str.Trim()
                ' A row counts as assigned when the third-from-last column holds non-blank text.
                ' Example: "  " trims to length 0 and the row is locked.
                If str.Length > 0 Then
                    .Cells(i, 0).Locked = False
                    .Cells(i, 1).Locked = False
                    sht.SetValue(i, 0, 1)
                    sht.SetValue(i, 1, 0)
                    ' The last column holds the chart line index written by ButtonCurveRead_Click;
                    ' -1 means no curve has been read for this row, so there is nothing to show.
                    chartIdx = CType(Val(.Cells(i, .ColumnCount - 1).Text), Integer)
                    If chartIdx <> -1 Then
                        dispChartDataShow(chartIdx, True)
                    End If
                Else
                    sht.SetValue(i, 0, 0)
                    sht.SetValue(i, 1, 0)
                    .Cells(i, 0).Locked = True
                    .Cells(i, 1).Locked = True
                End If
            Next i

        End With

        FpSpreadResult.ResumeLayout(True)

    End Sub
#End Region

#Region " All OFF "
    ''' <summary>
    ''' Hides the chart series of every ticked row that has one bound, then unticks all rows. Lock
    ''' states are left as they were.
    ''' </summary>
    Private Sub ButtonCurveAllOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCurveAllOff.Click

        FpSpreadResult.SuspendLayout()

        With FpSpread_SheetResult
            Dim sht As FarPoint.Win.Spread.Model.DefaultSheetDataModel
            sht = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)

            Dim i As Integer
            Dim chartIdx As Integer

            For i = 0 To .RowCount - 1
                ' The check cell value is compared both as CheckState.Checked and as True, so
                ' either representation counts as ticked.
                If .Cells(i, 0).Value = CheckState.Checked Or .Cells(i, 0).Value = True Then
                    chartIdx = CType(Val(.Cells(i, .ColumnCount - 1).Text), Integer)
                    If chartIdx <> -1 Then
                        dispChartDataShow(chartIdx, False)
                    End If
                End If
                sht.SetValue(i, 0, 0)
            Next i

        End With

        FpSpreadResult.ResumeLayout(True)

    End Sub
#End Region

#Region " CURVE READ "
    ''' <summary>
    ''' Reads the trace info and torque/angle samples for every ticked row over the project port and
    ''' plots each result. It records the first failure and reports it once the port is closed.
    ''' Buttons stay disabled for the whole run.
    ''' </summary>
    Private Sub ButtonCurveRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCurveRead.Click
        Dim ret As Integer
        Dim pPro As MdlHNRHeader.STR_PROJECT
        Dim DummyLoadFlag As Boolean
        Dim sht As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        ' Curves are only read while DataType is 0, the value that the assign and read resets set.
        If DataType <> 0 Then
            Exit Sub
        End If

        pPro = (GL_System.Project(PIdx))

        DummyLoadFlag = False
        ' The import checkbox both sets the dummy-load flag passed to ProjectPortOpen and changes,
        ' per row, which register set and trace number are used.
        If CheckBoxImport.Checked = True Then
            DummyLoadFlag = True
        End If

        '「CurveRead開始!!」ログ出力対象にする
        m_bCurveLogging = True
        ' Becomes True as soon as any row's ReadTrcInfo returns 1.
        m_ReadTCFlag = False

        '画面上の機能ボタンをDISABLE
        ButtonCurveAllOn.Enabled = False
        ButtonCurveAllOff.Enabled = False
        ButtonCurveRead.Enabled = False
        ButtonCtlRead.Enabled = False
        ButtonStop.Enabled = False
        Cancel_Button.Enabled = False
        ButtonFR.Enabled = False

        getCurveDataCheckBoxDisp(False)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor()

        FpSpreadResult.SuspendLayout()

        With FpSpread_SheetResult
            sht = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)

            Dim i As Integer
            Dim chartIdx As Integer

            ' Clears each bound series and the row's count, info and index columns, so a new read
            ' never mixes with curves from an earlier one.
            For i = 0 To .RowCount - 1
                chartIdx = CType(Val(.Cells(i, .ColumnCount - 1).Text), Integer)
                If chartIdx <> -1 Then
                    dispChartDataClear(chartIdx)
                    sht.SetValue(i, .ColumnCount - 5, "")
                    sht.SetValue(i, .ColumnCount - 4, "")
                    sht.SetValue(i, .ColumnCount - 1, -1)
                End If
                .Cells(i, 0).BackColor = Color.White
            Next i

            DataType = 0
            lineIdxPointer(0) = 0
            sheetIdxPointer(0) = 0

            selectLineIdx = -1
            svSelectLineIdx = -1

            selectLineID = -1
            svSelectLineID = -1

            selectLinePosA(0) = 0
            selectLinePosB(0) = 0

            selectLinePosA(1) = 0
            selectLinePosB(1) = 0

            chartInit()

        End With

        FpSpreadResult.ResumeLayout(True)

        ' The stop flag is cleared before the loop; it is tested after each row.
        m_bCurveReadStopReq = False
        ButtonStop.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        Dim errNo As Integer
        Dim errSpNo As Integer
        Dim errSpName As String
        ' If the port does not open, no row is read and only the buttons and cursor are restored
        ' below.
        If ProjectPortOpen(pPro, 0, True, DummyLoadFlag, False) = True Then


            ButtonStop.Enabled = True
            Application.DoEvents()

            Dim tsw As Boolean

            ' errNo = 1 means "no error yet"; only the first failing row's code, trace number and
            ' project name are kept.
            errNo = 1
            errSpNo = 0
            errSpName = ""

            With FpSpread_SheetResult

                Dim trcNo As Integer
                Dim dataIndex As Integer
                Dim Setsw As Integer
                Dim trqdata() As Double
                Dim timedata() As Double
                Dim angdata() As Double
                Dim rcvDataCount As Integer
                Dim DataCount As Integer
                Dim wrk As String
                Dim trcInfo As Hnr2K.mbTrqCurve.TrcInfoEntity
                Dim TrqangDataArray As ArrayList
                Dim trqangEnt As Hnr2K.mbTrqCurve.TrqAngEntity
                Dim dataSts As Integer
                Dim i As Integer
                Dim SIdx1 As Integer

                For i = 0 To .RowCount - 1

                    ' A row is read only when it is ticked and column 2 holds a trace number.
                    If (.Cells(i, 0).Value = CheckState.Checked Or .Cells(i, 0).Value = True) AndAlso .Cells(i, 2).Text <> "" Then

                        trqdata = Nothing
                        timedata = Nothing
                        angdata = Nothing


                        trcNo = CType(.Cells(i, 2).Text, Integer)
                        dataIndex = CType(Val(.Cells(i, .ColumnCount - 2).Text), Integer)
                        Setsw = CType(.Cells(i, .ColumnCount - 6).Text, Integer)
                        wrk = ""
                        rcvDataCount = CType(Val(.Cells(i, .ColumnCount - 7).Text), Integer)
                        DataCount = 20

                        dataSts = -1

                        ' tsw is False only when the row's setting column is exactly 1; any other
                        ' value gives True.
                        tsw = CType(IIf(Setsw = 1, False, True), Boolean)

                        ' 2018.06.21 BEGIN
                        ' CurveRead時、SpindleのMbRegisterをCurveにセット
                        If CheckBoxImport.Checked = True Then
                            ' In import mode, the selected spindle's register block is mapped as
                            ' ID 1 on spindle 0's handler, which the curve reader below is created
                            ' on.
                            pPro.Spindle(0).pMbHnr.SetMbRegisterByID(1, pPro.Spindle(trcNo).pMbReg)
                        End If
                        ' 2018.06.21 END

                        Dim trc As Hnr2K.mbTrqCurve = New Hnr2K.mbTrqCurve(pPro.Spindle(0).pMbHnr, 1)

                        ' Publishes the reader currently in use through a form-level field for the
                        ' duration of this row's reads.
                        pStsCheckCurve = trc

                        ' Each device read is bracketed by CheckPortBusy/ReleasePortBusy; the
                        ' label blinks only while the port is held.
                        LabelMoniCol.PauseBlink()
                        CheckPortBusy(pPro, 0, "frmTorqueCurveHistory_4")
                        LabelMoniCol.StartBlink()
                        ' For a Zigbee tool outside import mode, trace number 101 is requested
                        ' instead of the row's number; the same choice is repeated for the sample
                        ' read.
                        If CheckBoxImport.Checked = False AndAlso GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee Then
                            ret = trc.ReadTrcInfo(101, tsw, CType(dataIndex, Long))
                        Else
                            ret = trc.ReadTrcInfo(trcNo, tsw, CType(dataIndex, Long))
                        End If
                        ReleasePortBusy(pPro, 0)
                        LabelMoniCol.PauseBlink()
                        If ret = 1 Then

                            m_ReadTCFlag = True

                            trcInfo = trc.GetTrcInfo()

                            wrk = TrcInfoToString(trcInfo)



                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(pPro, 0, "frmTorqueCurveHistory_5")
                            LabelMoniCol.StartBlink()
                            If CheckBoxImport.Checked = False AndAlso GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee Then
                                ' When Port.Sw is 0, the receive timeout is raised to 3000 for the
                                ' Zigbee sample read and reset to MODBUS_COM_WAIT right after.
                                If GL_System.Project(PIdx).Spindle(SIdx).Port.Sw = 0 Then
                                    GL_System.Project(PIdx).Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = 3000
                                End If
                                ret = trc.ReadTrqAngData(101, tsw, rcvDataCount)
                                If GL_System.Project(PIdx).Spindle(SIdx).Port.Sw = 0 Then
                                    GL_System.Project(PIdx).Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = MdlHNRHeader.MODBUS_COM_WAIT
                                End If
                            Else
                                ret = trc.ReadTrqAngData(trcNo, tsw, rcvDataCount)
                            End If
                            ReleasePortBusy(pPro, 0)
                            LabelMoniCol.PauseBlink()
                            If ret = 1 Then

                                TrqangDataArray = trc.GetTrqAngDataArray
                                If Not (TrqangDataArray Is Nothing) Then

                                    DataCount = TrqangDataArray.Count

                                    ' Arrays are sized to the received count. Example: 250 samples
                                    ' give indexes 0 to 249.
                                    ReDim trqdata(DataCount - 1)
                                    ReDim timedata(DataCount - 1)
                                    ReDim angdata(DataCount - 1)

                                    For j As Integer = 0 To TrqangDataArray.Count - 1
                                        ' Samples are taken from the end of the list backwards.
                                        ' Example: a list [a,b,c] yields output order c, b, a.
                                        trqangEnt = DirectCast(TrqangDataArray.Item(TrqangDataArray.Count - 1 - j), Hnr2K.mbTrqCurve.TrqAngEntity)

                                        trqdata(j) = Format(trqangEnt.Trque / GetUnitKeta(spindle), GetMaxMinFormat(spindle))
                                        ' The raw angle is divided by 10 and kept to one decimal.
                                        ' Example: 1234 becomes 123.4.
                                        angdata(j) = Format(trqangEnt.Angle / 10, "###0.0")

                                        ' The time axis is the sample period for SampleTime 0–7
                                        ' times the sample number. Example: a period string
                                        ' parsing to 2 gives times 0, 2, 4 and so on. Any other
                                        ' SampleTime gives all zeros.
                                        If trcInfo.SampleTime >= 0 And trcInfo.SampleTime <= 7 Then
                                            timedata(j) = Val(LIST_S_PRM_TRC_SAMPLE(trcInfo.SampleTime)) * j
                                        Else
                                            timedata(j) = 0
                                        End If
                                    Next

                                    ' ---> Add 2011/11/16 カーブデータServer送信追加
                                    Call EventTrqSet(trqdata, timedata, angdata, trcInfo, spindle)
                                    ' <---

                                    dataSts = 0
                                End If

                            Else
                                ' Records only the first failure; a later failing row does not
                                ' overwrite it.
                                If errNo = 1 Then
                                    errNo = ret
                                    errSpNo = trcNo
                                    errSpName = pPro.Name
                                End If
                            End If
                        Else
                            If errNo = 1 Then
                                errNo = ret
                                errSpNo = trcNo
                                errSpName = pPro.Name
                            End If
                        End If

                        ' dataSts stays -1 when either read fails or no sample list is returned,
                        ' so such rows get no series, count or index.
                        If dataSts = 0 Then

                            ' Takes a free chart line and stores it in the last column, so All
                            ' ON/OFF and the next read can find this row's series.
                            lineIdxPointer(0) = getNODataLineIdx()
                            dispChartDataSet(lineIdxPointer(0), trqdata, timedata, angdata, CType(Val(.Cells(i, 2).Text), Integer), CType(Val(.Cells(i, .ColumnCount - 6).Text), Integer))

                            ' The count column gets the sample count: the upper bound plus one.
                            sht.SetValue(i, .ColumnCount - 5, UBound(trqdata) + 1)
                            sht.SetValue(i, .ColumnCount - 4, wrk)

                            sht.SetValue(i, .ColumnCount - 1, lineIdxPointer(0))
                            sht.SetValue(i, 0, 1)

                            SIdx1 = GetSpindleIDToIdx(pPro, CType(Val(.Cells(i, 2).Text), Integer))

                            ' The tick cell is coloured with the configured curve colour of the
                            ' spindle whose ID is in column 2.
                            .Cells(i, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(SIdx1))

                        End If

                    End If

                    ' A stop request ends the loop after the current row; rows below it are left
                    ' unread.
                    If m_bCurveReadStopReq Then
                        Exit For
                    End If

                Next
                ' The port is closed after the loop, whether it ended normally or on stop, before
                ' any error is reported.
                ProjectPortClose(pPro, 0, True)
                LabelMoniCol.StopBlink()
                ButtonStop.Enabled = True

                If errNo <> 1 Then
                    PortError(errNo, errSpNo, errSpName)
                End If

            End With

        Else

            ButtonStop.Enabled = True
            Application.DoEvents()


        End If

        ' Cleanup runs on both the opened and failed-port paths and re-enables every button
        ' disabled at the start.
        FpSpreadResult.ResumeLayout(True)

        getCurveDataCheckBoxDisp(True)

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ButtonCtlRead.Enabled = True
        ButtonStop.Enabled = True
        Cancel_Button.Enabled = True
        ButtonFR.Enabled = True

        ButtonCurveAllOn.Enabled = True
        ButtonCurveAllOff.Enabled = True
        ButtonCurveRead.Enabled = True

        m_bCurveLogging = False

    End Sub


    ''' <summary>
    ''' Applies the same visibility to series idx in both charts, so the two views stay in step,
    ''' then redraws both.
    ''' </summary>
    Private Sub dispChartDataShow(ByVal idx As Integer, ByVal bShow As Boolean)
        If bShow = True Then
            Chart(1).ChartGroups(0).ChartData(idx).Display = SeriesDisplayEnum.Show
            Chart(0).ChartGroups(0).ChartData(idx).Display = SeriesDisplayEnum.Show
        Else
            Chart(1).ChartGroups(0).ChartData(idx).Display = SeriesDisplayEnum.Hide
            Chart(0).ChartGroups(0).ChartData(idx).Display = SeriesDisplayEnum.Hide
        End If

        ' add 2012/11/26 背景の白色を再度描画
        bairituChange(0, False)
        bairituChange(1, False)
    End Sub
#End Region

#Region " Form Control "
    Private Sub FpSpreadResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadResult.Enter
        ' Entering the grid activates its owning form.
        FpSpreadResult.FindForm.Activate()
    End Sub
#End Region

End Class
