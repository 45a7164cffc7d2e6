' Reads tightening records from the controller of each spindle, turns each record into a
' comma-separated result row in sortData, can rewrite one field of those rows from the
' controller's result area, and then resets and redraws the torque-curve chart and result grid.
' getCurveData opens the port and reads one curve's header and then its torque/angle samples,
' which it reverses into plot arrays. Grid button clicks turn curves on and off, and the
' file-write button saves only when the grid holds data. Every controller access is wrapped in
' port open/close and CheckPortBusy/ReleasePortBusy, and the handlers share sortData, DataType,
' the selection pointers and the m_Read*Flag fields.
Imports Hnr2K
Imports System.IO
Imports System.Math

Partial Public Class frmTorqueCurveHistory
    Inherits System.Windows.Forms.Form

    '2014/11 add

    Private DataType As Object

#Region "イベント｡ Events ｡"

    ''' <summary>
    ''' Runs one full controller read: it clears the grid, opens the project port, then makes up to
    ''' two passes over the tightening ids of every spindle and collects one row per record in
    ''' sortData. It may rewrite a field from the result area, closes the port and redraws the chart
    ''' and grid. ret holds the overall success and ends up in m_ReadEORFlag.
    ''' </summary>
    Private Sub ButtonCtlRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCtlRead.Click

        ' ret is only set inside the port-open branch, so a failed open leaves it at its default
        ' False.
        Dim ret As Boolean
        Dim ret2 As Boolean = False
        Dim retCode As Integer

        Dim project As MdlHNRHeader.STR_PROJECT
        project = MdlHNRHeader.GL_System.Project(PIdx)

        Dim tightID As Long

        Dim bImport As Boolean
        Dim bOffline As Boolean

        Dim i As Integer
        Dim j As Integer

        Dim hnrCurve As mbTrqCurve

        Dim resultAlloc() As mbResultArea.ResultAllocEntity

        Dim ResultList As ArrayList
        Dim TightList As ArrayList
        Dim list As ArrayList
        Dim result As mbResultArea.ResultEntity

        Dim strId As String
        Dim strEor As String
        Dim eorData As String

        Dim keyStr As String
        Dim searchKeyStr As String
        Dim selectLine As Integer
        Dim jobIndex As Integer
        Dim chnIndex As Integer

        Dim info() As String

        Dim tightInfo As mbTrqCurve.TrcInfoEntity

        Dim dicTightInfo As Dictionary(Of String, Integer)
        Dim dicTightId2Trq As Dictionary(Of String, Integer)
        Dim jobFound As Boolean

        Dim resultAllocFlag As Boolean
        Dim resultAllocInfo() As Integer

        Dim resultAllocObject As mbResultArea

        Dim NotFoundList As List(Of Integer)

        ' selectResultAssign is reset to None before every read, and bImport follows the import
        ' checkbox.
        bImport = False
        selectResultAssign = MdlHNRHeader.enSelectResultAssign.None

        If CheckBoxImport.Checked Then
            bImport = True
        End If

        ' This stays True for the whole read and is set back to False as the last step of the
        ' handler.
        m_bCtrlLogging = True

        '2018/07/09 No.1150 start
        m_ReadEORFlag = False
        ' Both read flags start False, so a read that fails or is aborted leaves m_ReadEORFlag
        ' False. ButtonFW_Click checks it before showing its confirmation.
        m_ReadTCFlag = False
        '2018/07/09 No.1150 end

        Me.ButtonCurveAllOn.Enabled = False
        ' These buttons stay disabled while the controller is busy and are turned back on at the
        ' end, whether or not the read succeeded.
        Me.ButtonCurveAllOff.Enabled = False
        Me.ButtonCurveRead.Enabled = False
        Me.ButtonCtlRead.Enabled = False
        Me.Cancel_Button.Enabled = False
        Me.ButtonFR.Enabled = False

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '--------------------------   データ表示消去   --------------------------------
        Dim row As Integer
        Dim rowCnt As Integer

        ' Layout is suspended so that the per-row resets of columns 0 and 1 and the white
        ' background do not repaint the grid once per cell.
        FpSpreadResult.SuspendLayout()
        With Me.FpSpread_SheetResult
            Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data

            rowCnt = .RowCount()
            For row = 0 To rowCnt - 1

                dataModel.SetValue(row, 0, 0)
                dataModel.SetValue(row, 1, 0)
                .Cells(row, 0).BackColor = Color.White
            Next
        End With
        FpSpreadResult.ResumeLayout(True)

        ' The indexes stored in dicTightInfo are positions in sortData, so sortData must start
        ' empty for those positions to match the rows added below.
        sortData.Clear()

        unit = project.Spindle(SIdx).SysPara.S_PRM_UNIT
        spindle = project.Spindle(SIdx)

        ' ButtonStop stays disabled while the port opens, and DoEvents lets the disabled state
        ' repaint before the blocking call.
        Me.ButtonStop.Enabled = False
        Application.DoEvents()
        If MdlHNRCommon.ProjectPortOpen(project, 0, True, bImport, False) = True Then
            Me.ButtonStop.Enabled = True
            Application.DoEvents()

            ' One assignment table per spindle, copied from each spindle's ResultAssign4.
            ReDim eoResultAssign(project.SpindleCnt - 1)
            For i = 0 To project.SpindleCnt - 1

                '2017/10/25 No.1148 add start
                If CheckBoxImport.Checked Then
                    ' In import mode, register ID 1 of spindle 0's pMbHnr is pointed at spindle
                    ' i+1's register before each spindle's data is handled.
                    project.Spindle(0).pMbHnr.SetMbRegisterByID(1, project.Spindle(i + 1).pMbReg)
                End If
                '2017/10/25 No.1148 add end

                ReDim eoResultAssign(i).DataA(_RESULTASSIGNCNTMAX - 1)
                eoResultAssign(i) = project.Spindle(i).ResultAssign4

            Next

            '2017/03/31 No.1142 add start
            dicTightId2Trq = New Dictionary(Of String, Integer)
            '2017/03/31 No.1142 add end

            '2017/10/12 No.1147 add start
            If CheckResultAssignMulti() = True Then
                ' ret2 records that the multi-assignment check passed. Only then does an empty
                ' result at the end show a message instead of switching tabs.
                ret2 = True
                ret = True
                '2017/10/12 No.1147 add end

                For i = 0 To project.SpindleCnt - 1

                    ' jobFound is per spindle and turns the field-rewrite step further down on or
                    ' off.
                    jobFound = False

                    '2017/03/31 No.1142 add start
                    dicTightInfo = New Dictionary(Of String, Integer)
                    '2017/03/31 No.1142 add end

                    '2017/10/25 No.1148 add start
                    If CheckBoxImport.Checked Then
                        project.Spindle(0).pMbHnr.SetMbRegisterByID(1, project.Spindle(i + 1).pMbReg)
                    End If
                    '2017/10/25 No.1148 add end

                    hnrCurve = New mbTrqCurve(project.Spindle(0).pMbHnr, 1)

                    ' pStsCheck refers to the same reader, so an AbortReq set on it is seen at the
                    ' end of each spindle iteration.
                    pStsCheck = hnrCurve

                    pStsCheck.AbortReq = False
                    assign = project.Spindle(i).ResultAssign4

                    ' The second pass reads with this False flag, while the first pass passes True
                    ' directly.
                    bOffline = False

                    ' The first pass runs only when the ALL option is selected. Its rows are
                    ' tagged with status 0, and rows from the second pass are tagged with status
                    ' 1.
                    If ret And RadioButtonALL.Checked Then

                        'add start 2018/02/20 fixed No.1057
                        Me.LabelMoniCol.PauseBlink()
                        ' The blink pauses while the port-busy lock is taken. When import is off
                        ' and the tool is Zigbee, the fixed address 101 is used; otherwise the
                        ' spindle's own code address is used.
                        MdlHNRCommon.CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueCurveHistory_6")
                        Me.LabelMoniCol.StartBlink()
                        'add end

                        '2017/10/25 No.1148 add start
                        If CheckBoxImport.Checked = False AndAlso GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee = True Then
                            'オフライン時は作成
                            list = hnrCurve.GetAllTightId(CType(101, UShort), True)
                        Else
                            'オンライン時は読込先のポートを指定
                            list = hnrCurve.GetAllTightId(project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, True)
                        End If
                        '2017/10/25 No.1148 add end

                        'add start 2018/02/20 fixed No.1057
                        MdlHNRCommon.ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                        Me.LabelMoniCol.PauseBlink()
                        'add end

                        If Not list Is Nothing Then

                            ' Zero ids are skipped, and j+1 (the 1-based position in the id list)
                            ' is later appended to the row.
                            For j = 0 To list.Count - 1

                                tightID = DirectCast(list(j), Long)

                                If tightID <> 0 Then

                                    'add start 2018/02/20 fixed No.1057
                                    Me.LabelMoniCol.PauseBlink()
                                    MdlHNRCommon.CheckPortBusy(project, 0, "frmTorqueCurveHistory_2")
                                    Me.LabelMoniCol.StartBlink()
                                    'add end

                                    '2017/10/25 No.1148 add start
                                    If CheckBoxImport.Checked = False AndAlso GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee = True Then
                                        'オフライン時は作成
                                        retCode = hnrCurve.ReadTrcInfo(CType(101, UShort), True, tightID)
                                    Else
                                        'オンライン時は読込先のポートを指定
                                        retCode = hnrCurve.ReadTrcInfo(project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, True, tightID)
                                    End If
                                    '2017/10/25 No.1148 add end

                                    'add start 2018/02/20 fixed No.1057
                                    MdlHNRCommon.ReleasePortBusy(project, 0)
                                    Me.LabelMoniCol.PauseBlink()
                                    'add end

                                    retCode = PortError(retCode, project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, project.Name)

                                    ' PortError maps the raw return code, and only 1 counts as
                                    ' success. Any other value marks the whole read failed and
                                    ' leaves this loop.
                                    If retCode = 1 Then

                                        tightInfo = hnrCurve.GetTrcInfo
                                        ' One record with a nonzero Job for this spindle is enough
                                        ' to enable the rewrite step.
                                        If tightInfo.Job <> 0 Then
                                            jobFound = True
                                        End If

                                        strId = tightInfo.TightningId.ToString

                                        '2017/03/31 No.1142 add start
                                        If dicTightInfo.ContainsKey(strId) = False Then
                                            ' sortData.Count is read before the Add below, so it
                                            ' equals the index the new row will get. For example,
                                            ' with 5 rows already present, id "123" is stored as 5
                                            ' and its row lands at index 5.
                                            dicTightInfo.Add(strId, sortData.Count)
                                        End If
                                        '2017/03/31 No.1142 add end

                                        strEor = TrcInfoToEOR(project, i, assign, tightInfo, 1)
                                        ' The record is first built from the assignment table and
                                        ' then reformatted by AssignDataFormatMake.
                                        strEor = AssignDataFormatMake(GL_System.Project(PIdx), assign, strEor, project.Spindle(i))

                                        keyStr = TrcInfoToString(tightInfo)
                                        ' Two trailing fields are appended: the list position and
                                        ' the status 0. For example, the third id gives a row
                                        ' ending in ",3,0".
                                        strEor = strEor & "," & CStr(j + 1)

                                        strEor = strEor & "," & CStr(0) '通信状態１は受信

                                        sortData.Add(strEor)
                                    Else
                                        ret = False
                                        Exit For

                                    End If

                                End If

                            Next
                            ' A failed record read also stops the loop over spindles.
                            If ret = False Then
                                Exit For
                            End If
                        Else
                            '2017/10/25 No.1148 add start
                            'ポート変更を戻す
                            PortError(0, project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, project.Name)
                            ' With no id list, PortError is still called with 0 and the read is
                            ' marked failed.
                            ret = False
                            Exit For
                            '2017/10/25 No.1148 add end
                        End If
                    End If

                    ' Runs whenever no earlier step failed, including when the first pass was
                    ' skipped.
                    If ret Then

                        'add start 2018/02/20 fixed No.1057
                        Me.LabelMoniCol.PauseBlink()
                        MdlHNRCommon.CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueCurveHistory_7")
                        Me.LabelMoniCol.StartBlink()
                        'add end

                        '2017/10/25 No.1148 add start
                        If CheckBoxImport.Checked = False AndAlso GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee = True Then
                            'オフライン時は作成
                            list = hnrCurve.GetAllTightId(CType(101, UShort), CType(bOffline, Boolean))
                        Else
                            'オンライン時は読込先のポートを指定
                            list = hnrCurve.GetAllTightId(project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, CType(bOffline, Boolean))
                        End If
                        '2017/10/25 No.1148 add end

                        'add start 2018/02/20 fixed No.1057
                        MdlHNRCommon.ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                        Me.LabelMoniCol.PauseBlink()
                        'add end

                        If Not list Is Nothing Then

                            For j = 0 To list.Count - 1

                                tightID = CType(list(j), Long)

                                If tightID <> 0 Then

                                    'add start 2018/02/20 fixed No.1057
                                    Me.LabelMoniCol.PauseBlink()
                                    MdlHNRCommon.CheckPortBusy(project, 0, "frmTorqueCurveHistory_3")
                                    Me.LabelMoniCol.StartBlink()
                                    'add end

                                    '2017/10/25 No.1148 add start
                                    If CheckBoxImport.Checked = False AndAlso GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee = True Then
                                        'オフライン時は作成
                                        retCode = hnrCurve.ReadTrcInfo(CType(101, UShort), CType(bOffline, Boolean), tightID)
                                    Else
                                        'オンライン時は読込先のポートを指定
                                        retCode = hnrCurve.ReadTrcInfo(project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, CType(bOffline, Boolean), tightID)
                                    End If
                                    '2017/10/25 No.1148 add end

                                    'add start 2018/02/20 fixed No.1057
                                    MdlHNRCommon.ReleasePortBusy(project, 0)
                                    Me.LabelMoniCol.PauseBlink()
                                    'add end

                                    retCode = PortError(retCode, project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, project.Name)

                                    If retCode = 1 Then

                                        tightInfo = hnrCurve.GetTrcInfo
                                        If tightInfo.Job <> 0 Then
                                            jobFound = True
                                        End If

                                        strId = tightInfo.TightningId.ToString

                                        '2017/03/31 No.1142 add start
                                        If dicTightInfo.ContainsKey(strId) = False Then
                                            dicTightInfo.Add(strId, sortData.Count)
                                        End If
                                        '2017/03/31 No.1142 add end

                                        strEor = TrcInfoToEOR(project, i, assign, tightInfo, 1)
                                        strEor = AssignDataFormatMake(GL_System.Project(PIdx), assign, strEor, project.Spindle(i))
                                        keyStr = TrcInfoToString(tightInfo)
                                        strEor = strEor & "," & CStr(j + 1)
                                        ' Rows from this pass carry status 1, which sets them
                                        ' apart from the first pass's 0.
                                        strEor = strEor & "," & CStr(1) '通信状態１は受信

                                        sortData.Add(strEor)
                                    Else
                                        ret = False
                                        Exit For
                                    End If

                                End If

                            Next
                            '2018/07/09 No.1150 add start
                            If ret = False Then
                                ' A failed record read here also ends the spindle loop, so ret
                                ' stays False.
                                Exit For
                            End If
                            '2018/07/09 No.1150 add end
                        Else
                            '2017/10/25 No.1148 add start
                            'ポート変更を戻す
                            PortError(0, project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, project.Name)
                            ret = False
                            Exit For
                            '2017/10/25 No.1148 add end
                        End If
                    End If

                    '2016/10/12 No.1059 add start
                    If jobFound AndAlso Not ZenvaLia.Models.ModelProcessCheckVersion.IsSkipTrqCurveChModify(GL_System.Project(PIdx).ControllerType, GL_System.Project(PIdx).Spindle(0).SysInfo.strSHVer) Then

                        ' The result area is read only while handling the first spindle, and only
                        ' if that spindle met the condition above. dicTightId2Trq is shared, so
                        ' later spindles match against what that single read stored.
                        If (i = 0) Then

                            ' The array has _RESULTASSIGNCNTMAX+2 slots: slots 0 and 1 are zero
                            ' and the rest hold each assignment's BitPos. For example, if the
                            ' constant were 4, slots 2–5 would take the BitPos of entries 0–3.
                            ReDim resultAllocInfo(_RESULTASSIGNCNTMAX + 1)
                            resultAllocInfo(0) = 0      'No
                            resultAllocInfo(1) = 0      'Line
                            For iCnt As Integer = 0 To _RESULTASSIGNCNTMAX - 1
                                resultAllocInfo(iCnt + 2) = GL_ResultAssign(iCnt).BitPos
                            Next

                            'add start 2018/02/20 fixed No.1057
                            MdlHNRCommon.CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueCurveHistory_8")
                            'add end

                            '2017/02/10 No.1129 add start
                            '詰込データを移設
                            resultAllocFlag = If(ZenvaLia.Models.ModelFunctionLimit.GetInstance().ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(project, SIdx, ""), True, False)
                            ' resultAllocFlag is True only when inspection-torque mode is on and
                            ' the version check passes.
                            resultAllocObject = New mbResultArea(project.Spindle(0).pMbHnr, resultAllocFlag, 1)
                            '2017/02/10 No.1129 add end

                            retCode = resultAllocObject.ReadBlock0ResultAlloc(project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, resultAllocInfo)
                            ' The allocation block has to be read first, and searchSet has to set
                            ' the filters before ReadResultData uses them.
                            resultAlloc = resultAllocObject.GetResultAllocArray()

                            searchSet(resultAllocObject)
                            retCode = resultAllocObject.ReadResultData(project.Spindle(i).SysPara.S_PRM_CODE_ADDRESS, resultAllocInfo)

                            ' The port-busy lock is released after both result-area reads.
                            ResultList = resultAllocObject.GetResultArray

                            'add start 2018/02/20 fixed No.1057
                            MdlHNRCommon.ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                            'add end

                            If ResultList IsNot Nothing Then
                                ' Each entry is an ArrayList. Only entries with more than 6 items
                                ' are used: item 4 gives the key and item 3 gives the value. When
                                ' a key appears more than once, its first value is kept.
                                For Each list2 As ArrayList In ResultList
                                    TightList = list2

                                    If (TightList.Count > 6) Then

                                        searchKeyStr = CType(TightList(4), mbResultArea.ResultEntity).Value.ToString()
                                        result = CType(TightList(3), mbResultArea.ResultEntity)

                                        If Not dicTightId2Trq.ContainsKey(searchKeyStr) Then
                                            dicTightId2Trq.Add(searchKeyStr, CInt(result.Value))
                                        End If

                                    End If
                                Next
                            End If

                        End If

                        ' NotFoundList gathers the sortData indexes of this spindle's ids that
                        ' have no match in dicTightId2Trq.
                        NotFoundList = New List(Of Integer)
                        For Each kvp As String In dicTightInfo.Keys

                            If dicTightId2Trq.ContainsKey(kvp) Then
                                ' Fields are split on commas and compared in quoted form. When the
                                ' selected field is not "0", the job field is replaced if it is
                                ' non-zero; otherwise the channel field is replaced. For example,
                                ' a job field of "0" and a looked-up value of 7 set the channel
                                ' field to "7".
                                eorData = CStr(sortData(dicTightInfo(kvp)))
                                info = eorData.Split(","c)
                                selectLine = GetAssignListToIndex(assign, assign.DataA(8))
                                If info(selectLine) <> """0""" Then
                                    jobIndex = GetAssignListToIndex(assign, assign.DataA(47))
                                    If info(jobIndex) = """0""" Then
                                        chnIndex = GetAssignListToIndex(assign, assign.DataA(1))
                                        info(chnIndex) = """" & dicTightId2Trq(kvp).ToString & """"
                                    Else
                                        info(jobIndex) = """" & dicTightId2Trq(kvp).ToString & """"
                                    End If
                                    eorData = String.Join(",", info)
                                    sortData(dicTightInfo(kvp)) = eorData
                                End If
                            Else
                                NotFoundList.Add(dicTightInfo(kvp))
                            End If
                        Next

                        ' Indexes are removed from highest to lowest so that each removal leaves
                        ' the smaller indexes valid. For example, removing 5 and then 2 works, but
                        ' removing 2 first would shift the old index 5 to 4.
                        If NotFoundList.Count > 0 Then
                            NotFoundList.Sort()
                            NotFoundList.Reverse()
                            For Each idxBlockNo As Integer In NotFoundList
                                sortData.RemoveAt(idxBlockNo)
                            Next
                        End If

                    End If
                    '2016/10/12 No.1059 add end

                    If pStsCheck.AbortReq = True Then
                        ' An abort takes effect only between spindles, never in the middle of one.
                        Exit For
                    End If
                Next

            End If

            ' The port opened above is closed even when the read failed partway through.
            ProjectPortClose(project, 0, True)

            Me.LabelMoniCol.StopBlink()
            Me.ButtonStop.Enabled = True
        Else
            Me.ButtonStop.Enabled = True
            Application.DoEvents()

        End If

        '2018/07/09 No.1150 add start
        m_ReadEORFlag = ret
        '2018/07/09 No.1150 add end
        '-------------------------------------------------------------------------------
        '   グラフ画面初期化
        '-------------------------------------------------------------------------------
        Me.DataType = 0

        ' Chart pointers and selection state go back to their start values, and -1 means nothing
        ' is selected.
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

        '-------------------------------------------------------------------------------
        '   グラフターゲット初期化
        '-------------------------------------------------------------------------------
        chartInit()

        '-------------------------------------------------------------------------------
        '   最新データ表示
        '-------------------------------------------------------------------------------
        dataDisp(assign)

        '2009.08.20 仮対応
        FpSpreadResult.SuspendLayout()  'ADD 2009.08.20

        ' The checkbox display is rebuilt inside a layout suspension so the grid repaints once.
        getCurveDataCheckBoxDisp(True)  '2013/01 add ST4対応

        FpSpreadResult.ResumeLayout(True)   'ADD 2009.08.20

        ' The message appears only when a read was attempted and produced no rows. Otherwise the
        ' curve history tab is brought to the front.
        If (sortData.Count = 0 And ret2 = True) Then
            gMsgOut(35, "")
        Else
            'CurveHistoryタブを触った
            DirectCast(Me.DockManager1.ToolWindows(1), ActiproSoftware.UIStudio.Dock.TabbedMdiWindow).Activate()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The buttons disabled at the start are re-enabled here on every path through the handler.
        Me.ButtonCtlRead.Enabled = True
        Me.Cancel_Button.Enabled = True
        Me.ButtonFR.Enabled = True
        Me.ButtonCurveAllOn.Enabled = True
        Me.ButtonCurveAllOff.Enabled = True

        FpSpreadResult.Enabled = True
        Me.ButtonCurveAllOn.Enabled = True
        Me.ButtonCurveAllOff.Enabled = True
        Me.ButtonCurveRead.Enabled = True

        ' Ends the logging window that was opened at the start of the handler.
        m_bCtrlLogging = False

    End Sub


    'add start 2018/02/20 fixed No.1057
    '''<summary>
    '''検索条件を設定する
    '''</summary>
    '''<remarks></remarks>
    Friend Shared Sub searchSet(ByRef hnrResult As mbResultArea)
        ' Each filter string is filled entirely with '1' characters (32, 99 and 99 long). Jobs
        ' numbered zero are allowed, the date limit is Date.MaxValue, and the VIN and NG-only
        ' filters are off.
        hnrResult.Search_IdNo = New String("1"c, 32)
        hnrResult.Search_JobNo = New String("1"c, 99)
        hnrResult.Search_ChNo = New String("1"c, 99)

        hnrResult.AllowZero_JobNo = True

        hnrResult.Search_YMD = Date.MaxValue
        hnrResult.Search_VIN = ""
        hnrResult.Search_NgOnly = False

        Dim strData As String
        Dim intData As Integer

        'INIファイル名を指定
        Dim strIniFilePath As String = Application.StartupPath & "\ini\HNR2System.ini"

        ' The count comes from key SEARCH_COUNT in section CH_MODIFY of the ini file. Text that is
        ' not an integer falls back to 100, so "250" gives 250 and "abc" gives 100. A negative
        ' number also passes TryParse.
        strData = MdlCommon.ReadIniString("CH_MODIFY", "SEARCH_COUNT", "100", strIniFilePath)
        If Integer.TryParse(strData, intData) Then
            hnrResult.Search_Count = intData
        Else
            hnrResult.Search_Count = 100
        End If

    End Sub

    ''' <summary>
    ''' データを取得し、グラフをプロットする
    ''' </summary>
    ''' <param name="id">ＴＩＤ</param>
    ''' <param name="No">通信No</param>
    ''' <param name="judgi">判別データ  1ならNG)</param>
    ''' <param name="trqY">Y軸用配列</param>
    ''' <param name="timeX">X軸用配列</param>
    ''' <param name="angX">X軸用配列</param>
    ''' <param name="cInfo">カーブデータ用の情報（見出し＆履歴で使う）</param>
    ''' <param name="trcIndex">取得インデックス（KsTrc用）</param>
    ''' <returns>エラーコード</returns>
    ''' <remarks></remarks>
    Private Function getCurveData(ByVal id As Integer, ByVal No As Integer, ByVal judgi As Integer, ByRef trqY() As Double, ByRef timeX() As Double, ByRef angX() As Double, ByRef cInfo As String, ByVal trcIndex As Integer) As Integer
        ' The result is -1 unless the port opens and both the header read and the sample read
        ' succeed and return a list, in which case it is 0. protectCountTrq's start value is
        ' replaced by the sample count.
        Dim protectCountTrq As Integer = 20
        Dim ret As Integer = -1

        ' ButtonStop stays disabled until the port is open.
        ButtonStop.Enabled = False
        Application.DoEvents()

        If MdlHNRCommon.ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = True Then

            ButtonStop.Enabled = True
            Application.DoEvents()

            Dim retCode As Integer
            Dim hnrCurve As New mbTrqCurve(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            Dim bOffline As Boolean

            ' A judgement of 1 reads with the offline flag False, and any other value reads with
            ' it True.
            bOffline = IIf(judgi = 1, False, True)

            LabelMoniCol.PauseBlink()
            MdlHNRCommon.CheckPortBusy(GL_System.Project(PIdx), 0, "frmTorqueCurveHistory_4")
            LabelMoniCol.StartBlink()
            ' id serves as the port address for the reads and for PortError, and No is the
            ' tightening id.
            retCode = hnrCurve.ReadTrcInfo(id, bOffline, CType(No, Long))
            MdlHNRCommon.ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.PauseBlink()
            retCode = MdlHNRCommon.PortError(retCode, id, GL_System.Project(PIdx).Name)
            If retCode = 1 Then
                'ヘッダ情報を取得する
                Dim trcInfo As mbTrqCurve.TrcInfoEntity
                trcInfo = hnrCurve.GetTrcInfo

                ' cInfo is set as soon as the header is read, so it changes even when the sample
                ' read that follows fails.
                cInfo = MdlHNRCommon.TrcInfoToString(trcInfo)

                LabelMoniCol.PauseBlink()
                MdlHNRCommon.CheckPortBusy(GL_System.Project(PIdx), 0, "frmTorqueCurveHistory_5")
                LabelMoniCol.StartBlink()
                ' trcIndex picks which stored curve's samples are read.
                retCode = hnrCurve.ReadTrqAngData(id, bOffline, trcIndex)
                MdlHNRCommon.ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()
                retCode = MdlHNRCommon.PortError(retCode, id, GL_System.Project(PIdx).Name)
                If retCode = 1 Then

                    Dim list As ArrayList = hnrCurve.GetTrqAngDataArray

                    If list IsNot Nothing Then

                        ' The arrays are sized to the sample count, so an empty list gives arrays
                        ' of length zero.
                        protectCountTrq = list.Count

                        ReDim trqY(protectCountTrq - 1)
                        ReDim timeX(protectCountTrq - 1)
                        ReDim angX(protectCountTrq - 1)

                        For i As Integer = 0 To list.Count - 1

                            ' Samples are stored in reverse order: from entries [a, b, c] the
                            ' output is c, b, a.
                            Dim entry As mbTrqCurve.TrqAngEntity = CType(list(list.Count - 1 - i), mbTrqCurve.TrqAngEntity)
                            ' Torque is divided by the unit factor and passed through the display
                            ' format, so the stored Double is already rounded. Angle is in tenths,
                            ' so 1234 becomes 123.4.
                            trqY(i) = Format(entry.Trque / MdlHNRCommon.GetUnitKeta(spindle), MdlHNRCommon.GetMaxMinFormat(spindle))

                            angX(i) = Format(entry.Angle / 10.0, "###0.0")

                            ' Time is the sample period times the index, taken with Val from the
                            ' table entry at SampleTime. For example, an entry of "5" gives 0, 5,
                            ' 10, and so on. A SampleTime outside 0–7 sets every time to 0.
                            If (trcInfo.SampleTime >= 0) And (trcInfo.SampleTime <= 7) Then
                                timeX(i) = Val(MdlHNRHeader.LIST_S_PRM_TRC_SAMPLE(trcInfo.SampleTime)) * i
                            Else
                                timeX(i) = 0
                            End If

                        Next

                        ' EventTrqSet receives the finished arrays along with the header.
                        MdlHNRCommon.EventTrqSet(trqY, timeX, angX, trcInfo, spindle)

                        ret = 0

                    End If
                End If

            End If

            ' The port is closed only in the branch where it was opened.
            MdlHNRCommon.ProjectPortClose(GL_System.Project(PIdx), 0, True)

            Me.LabelMoniCol.StopBlink()
            Me.ButtonStop.Enabled = True

        End If

        getCurveData = ret

    End Function

    ''' <summary>
    ''' Column 1 acts like a single-choice selector, and column 0 shows or hides the curve whose id
    ''' is in the row's last column.
    ''' </summary>
    Private Sub FpSpreadResult_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpreadResult.ButtonClicked

        Dim ColIdx As Integer
        Dim RowIdx As Integer
        Dim i As Integer
        Dim curveId As Integer

        With Me.FpSpread_SheetResult

            Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data

            ColIdx = e.Column
            RowIdx = e.Row

            If ColIdx = 1 Then
                For i = 0 To .RowCount - 1

                    ' A cell counts as checked when its value is either 1 or True.
                    If i <> RowIdx AndAlso (.Cells(i, 1).Value = 1 Or .Cells(i, 1).Value = True) Then
                        dataModel.SetValue(i, 1, 0)

                    End If

                Next
                ' The loop above clears column 1 on every other row first, so at most one row ends up
                ' checked in that column.
                If (.ActiveCell.Value = 1 Or .ActiveCell.Value = True) Then
                    dataModel.SetValue(RowIdx, 1, 1)
                Else
                    dataModel.SetValue(RowIdx, 1, 0)
                End If
            Else
                If (ColIdx = 0) Then

                    If (.ActiveCell.Value = 1 Or .ActiveCell.Value = True) Then
                        If (Me.DataType = 0) Then
                            ' The curve id comes from the last column, and -1 means the row has no
                            ' curve.
                            curveId = Val(.Cells(RowIdx, .ColumnCount - 1).Text)

                            If (curveId <> -1) Then
                                '2018/05/16 No.su4 change
                                dispChartDataShow(curveId, True)
                            End If
                            ' ButtonCtlRead is disabled around the cell update. The check is kept
                            ' only if column 2 of that row has text.
                            Me.ButtonCtlRead.Enabled = False                            '2017/02/10 No.1129 add
                            If (.Cells(RowIdx, 2).Text <> "") Then
                                dataModel.SetValue(RowIdx, 0, 1)
                            End If
                            Me.ButtonCtlRead.Enabled = True                             '2017/02/10 No.1129 add
                        Else
                            ' The checkbox display is torn down, the curve is shown, bairituChange
                            ' is called for indexes 0 and 1, and then the display is rebuilt.
                            getCurveDataCheckBoxDisp(False)                             '2017/02/10 No.1129 add
                            curveId = Val(.Cells(RowIdx, .ColumnCount - 1).Text)

                            If (curveId <> -1) Then
                                '2018/05/16 No.su4 change
                                dispChartDataShow(curveId, True)
                                dataModel.SetValue(RowIdx, 0, 1)
                            End If
                            bairituChange(0, False)                                     '2017/02/10 No.1129 add
                            bairituChange(1, False)                                     '2017/02/10 No.1129 add
                            getCurveDataCheckBoxDisp(True)
                        End If
                    Else
                        ' Unchecking hides the curve and clears the cell, but only when the row
                        ' has a curve id.
                        If (Me.DataType = 0) Then
                            curveId = Val(.Cells(RowIdx, .ColumnCount - 1).Text)
                            If curveId <> -1 Then
                                '2018/05/16 No.su4 change
                                dispChartDataShow(curveId, False)
                                dataModel.SetValue(RowIdx, 0, 0)
                            End If
                        Else
                            getCurveDataCheckBoxDisp(False)                             '2017/02/10 No.1129 add
                            curveId = Val(.Cells(RowIdx, .ColumnCount - 1).Text)
                            If curveId <> -1 Then
                                dispChartDataShow(curveId, False)
                                dataModel.SetValue(RowIdx, 0, 0)
                            End If
                            bairituChange(0, False)                                     '2017/02/10 No.1129 add
                            bairituChange(1, False)                                     '2017/02/10 No.1129 add
                            getCurveDataCheckBoxDisp(True)
                        End If
                    End If
                End If
            End If

        End With

    End Sub

    '''<summary>
    '''結果データを取得しているか調べる
    '''</summary>
    '''<remarks></remarks>
    Private Function sheetResultDataCheck() As Integer
        ' Returns 0 when any row has text in the third-from-last column and -1 otherwise,
        ' including when the grid has no rows.
        Dim row As Integer
        Dim ret As Integer = -1
        With FpSpread_SheetResult
            For row = 0 To .RowCount - 1
                If .Cells(row, .ColumnCount - 3).Text <> "" Then
                    ret = 0
                    Exit For
                End If
            Next
        End With
        Return ret
    End Function

#End Region

#Region "メニューボタン押下処理"


    ''' <summary>
    '''ファイル書込ボタン押下イベント 
    '''</summary>
    '''<param name="sender"></param>
    '''<param name="e"></param>
    '''<remarks></remarks>
    Private Sub ButtonFW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFW.Click

        ' The data checks are joined with a non-short-circuit And, so both always run. When either
        ' fails, message 38 is shown instead of saving.
        If sheetResultDataCheck() >= 0 And sheetResultDataCheckGraph() >= 0 Then

            '------------------------------------------------------------
            '   書込み確認を表示
            '------------------------------------------------------------
            If Me.m_ReadEORFlag And Not Me.m_ReadTCFlag AndAlso MdlCommon.gMsgOut(166, "") = MsgBoxResult.No Then
                ' The confirmation appears only when the last controller read succeeded and
                ' m_ReadTCFlag is False, and answering No cancels the save.
                Exit Sub
            End If

            Dim defName As String
            Dim dirPath As String

            '保存ファイルガイドに使うディレクトリ
            dirPath = Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_DATACURVEHISTORY)

            ' A trailing backslash is added so the default file pattern is joined to the directory
            ' correctly.
            If (Strings.Right(dirPath, 1) <> "\") Then
                dirPath = dirPath & "\"
            End If
            defName = dirPath & "*INIT*.*"

            ' The suggested file name carries the current timestamp, and a return value of 1 means
            ' a file was chosen.
            If MdlHNRCommon.SaveFileNameSelect(Me, MdlHeader.gCommonMsgData(9), defName, "EH2_TrqCurveHistory_" & Now.ToString("yyyy-MM-dd-HHmmss")) = 1 Then

                GL_System.Project(PIdx).iniFile.FILE_DATACURVEHISTORY = defName

                ' defName is stored as the project's history path before writing, and afterwards
                ' the startup ini setting is updated to the same path.
                fileWriteCurveData(defName)

                'iniファイル上書き 2019/3/29 add start
                MdlHNRHeader.GL_StartIni.FILE_DATACURVEHISTORY = GL_System.Project(PIdx).iniFile.FILE_DATACURVEHISTORY
                'iniファイル上書き 2019/3/29 add end

            End If
        Else
            MdlCommon.gMsgOut(38, "")
        End If

    End Sub

#End Region

End Class
