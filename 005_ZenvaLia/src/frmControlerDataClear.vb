' Clears selected data areas on the controllers of one project and marks the matching cached data
' for update. sheetDisp builds a checkbox grid with one column per data area in enmColClearItem
' order, a row 0 that applies its column to every spindle, and one row per spindle after it.
' OK_Button_Click checks that some box is ticked and opens the project port. It then walks each
' spindle row in column order and calls the matching Hnr2K Init or Clear method with that
' spindle's address, stopping at the first port error. After a system, program, job, ID or socket
' tray clear succeeds, UpDateFlagSet raises that area's Update flags.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win

''' <summary>
''' Dialog form: DialogResult becomes OK only after a clear pass finishes without error.
''' </summary>
Public Class frmControlerDataClear
    'スプレッドヘッダ文字列
    Dim hd() As String
    Dim m_strItem As String()

    ''' <summary>
    ''' Area codes for UpDateFlagSet. The history, statistics and PLC ladder areas have no code
    ''' because no flags are raised after those clears.
    ''' </summary>
    Private Const KND_SYS_PARA = 1
    Private Const KND_PROGRAM_PARA = 2
    Private Const KND_JOB_PARA = 3
    Private Const KND_ID_ASSIGN = 4
    Private Const KND_SOCKET_TRAY_PARA = 5

    Private _fm As clsFormOption

    '最大表示数
    Const MAX_AREA_CNT As Integer = 10
    '--------------------------------------------------------------------
    '	定数定義
    '--------------------------------------------------------------------
    '全クリアチェックボックス
    Dim m_ebAllDelete(MAX_AREA_CNT - 1) As Boolean

    '--------------------------------------------------------------------
    '	メンバー変数宣言
    '--------------------------------------------------------------------
    Private spdDataModelSheet As DefaultSheetDataModel
    ''' <summary>
    ''' Per-cell style model. sheetDisp writes DisabledStyle directly into it to grey out spindle
    ''' cells.
    ''' </summary>
    Private spdStyleModelSheet As DefaultSheetStyleModel
    Private spdColHeaderDataModelSheet As DefaultSheetDataModel
    ''' <summary>
    ''' Row header model. Row n receives the label of spindle n-1, for example "3(MAS)".
    ''' </summary>
    Private spdRowHeaderDataModelSheet As DefaultSheetDataModel

    ''' <summary>
    ''' Starts True, so combo selection changes are ignored until the flag has been cleared.
    ''' </summary>
    Private blProcessingFlag As Boolean = True
    ''' <summary>
    ''' Its ModeInspectionTorque, together with isLiteMoreVer14, decides the flag passed to
    ''' mbProgParam and mbResultArea.
    ''' </summary>
    Private _ModelFunctionLimit As Models.ModelFunctionLimit

    ''' <summary>
    ''' Column indexes of the clear grid. OK_Button_Click reads the same columns by the literal
    ''' numbers 0 to 9, so this order and those literals must stay in step.
    ''' </summary>
    Private Enum enmColClearItem
        SystemPara = 0
        ProgramPara = 1
        ResutlHistory = 2
        TrqCurveHistory = 3
        SysErrHistory = 4
        StatisticsHistory = 5
        PlcLadder = 6
        JobPara = 7
        IdPara = 8
        SocketPara = 9
    End Enum

    Public Sub New()
        InitializeComponent()
        ' Load is hooked here after InitializeComponent has created the controls.
        AddHandler MyBase.Load, AddressOf frmControlerDataClear_Load
    End Sub

    '装置選択コンボボックス選択変更時発生イベント処理
    Private Sub ComboBoxProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxProject.SelectedIndexChanged

        ' Skips redrawing while the form is still being set up.
        If blProcessingFlag = True Then
            Exit Sub
        End If
        ' SelectedIndex is -1 when nothing is chosen. In that case the grid keeps its previous
        ' contents.
        If ComboBoxProject.SelectedIndex <> -1 Then
            ' Layout is suspended while sheetDisp changes the row count, styles and headers, so
            ' the grid redraws once on ResumeLayout(True).
            FpSpreadClear.SuspendLayout()
            sheetDisp(GL_System.Project(ComboBoxProject.SelectedIndex))
            FpSpreadClear.ResumeLayout(True)
        End If
    End Sub

    'シグマ選択とのバインド処理
    Private Sub sheetDisp(ByVal Pro As STR_PROJECT)
        Dim i As Short, j As Short
        Dim sty As StyleInfo
        ' Row 0 is the all-spindles row. Its checkbox is reset only in columns whose m_ebAllDelete
        ' entry is True; other columns keep their previous state.
        For j = 0 To MAX_AREA_CNT - 1 '列数
            If m_ebAllDelete(j) = True Then
                spdDataModelSheet.SetValue(0, j, False)
            End If
        Next
        ' One extra row for row 0. For example, a project with 3 spindles gives rows 0 to 3, and
        ' spindle i sits on row i+1.
        spdDataModelSheet.RowCount = Pro.SpindleCnt + 1

        If Pro.IsSocketTrayAvailable = True Then
            ' Only the socket tray column depends on the project. The other nine columns stay as
            ' they are.
            FpSpreadClear_Sheet1.Columns(enmColClearItem.SocketPara).Visible = True
        Else
            FpSpreadClear_Sheet1.Columns(enmColClearItem.SocketPara).Visible = False
        End If

        For i = 0 To Pro.SpindleCnt - 1
            ' Type 1 is labelled as master (MAS) and any other type as local (LOC), after the
            ' spindle's code address.
            If (Pro.Spindle(i).Type = 1) Then
                spdRowHeaderDataModelSheet.SetValue(i + 1, 0, Pro.Spindle(i).SysPara.S_PRM_CODE_ADDRESS & "(MAS)")
            Else
                spdRowHeaderDataModelSheet.SetValue(i + 1, 0, Pro.Spindle(i).SysPara.S_PRM_CODE_ADDRESS & "(LOC)")
            End If
            For j = 0 To MAX_AREA_CNT - 1 '列数
                ' The first spindle (i = 0, sheet row 1) is reset to False in every column. For
                ' later spindles, columns with m_ebAllDelete False get DisabledStyle and keep
                ' their value, while True columns are reset to False.
                If i > 0 Then
                    If m_ebAllDelete(j) = False Then
                        '削除を行う設定でない
                        sty = FpSpreadClear.NamedStyles.Find("DisabledStyle")
                        spdStyleModelSheet.SetDirectInfo(i + 1, j, sty)
                    Else
                        spdDataModelSheet.SetValue(i + 1, j, False)
                    End If
                Else
                    spdDataModelSheet.SetValue(i + 1, j, False)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Enables or disables both buttons together so that a second clear cannot start while one is
    ''' running.
    ''' </summary>
    Private Sub setBottonEnable(ByVal bl As Boolean)
        OK_Button.Enabled = bl
        Cancel_Button.Enabled = bl
        ' Processes pending window messages so that the button state repaints before the long
        ' synchronous port calls block the UI thread.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    'クリアボタンクリック時発生イベント処理
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        Dim ch As Integer
        Dim ErrCod As Integer = 0
        Dim ret As Integer
        Dim sl As Integer
        Dim idx As Integer
        Dim ItemSet As Boolean
        '-------------------------------------------------------------------------------
        '<Sigma Lib追加対応 2010/03/30>
        Dim dm As Hnr2K.mbSysParam
        Dim ds As Hnr2K.mbProgParam
        Dim rs As Hnr2K.mbResultArea
        Dim ts As Hnr2K.mbTrqCurve
        Dim id As Hnr2K.mbSysErr
        Dim sf As Hnr2K.mbStatistics
        Dim pl As Hnr2K.mbPlcLadder
        Dim jp As Hnr2K.mbJobParam
        Dim si As Hnr2K.mbIdAssign
        Dim sk As Hnr2K.mbSocketTray
        '</Sigma Lib追加対応 2010/03/30>
        '-------------------------------------------------------------------------------

        'データクリア処理
        'データがあるか確認
        If ComboBoxProject.SelectedIndex <> -1 Then
            ' Sets both the global cursor and the form cursor; both are restored on every exit
            ' path below.
            Cursor.Current = Cursors.WaitCursor
            Me.Cursor = Cursors.WaitCursor

            ' The combo index is also the index into GL_System.Project.
            idx = ComboBoxProject.SelectedIndex

            setBottonEnable(False)
            ItemSet = False
            ' Scans every cell including row 0. The inner Exit For leaves the column loop, and the
            ' ItemSet test then leaves the row loop at the first ticked box.
            For i = 0 To spdDataModelSheet.RowCount - 1
                For sl = 0 To spdDataModelSheet.ColumnCount - 1
                    If spdDataModelSheet.GetValue(i, sl) = True Then
                        ItemSet = True
                        Exit For
                    End If
                Next
                If ItemSet = True Then

                    Exit For
                End If
            Next
            ' 削除を行うアイテムが選択されていない
            If (ItemSet = False) Then
                Cursor.Current = Cursors.Default
                Me.Cursor = Cursors.Default
                ' Message 180 is shown and the method returns before any port is opened.
                gMsgOut(180, "")
                setBottonEnable(True)
                Exit Sub
            End If

            ' The port is opened once for the whole pass and closed after the spindle loop, even
            ' when an area fails.
            If ProjectPortOpen(GL_System.Project(idx), 0, True, False, False) = True Then

                ' Starts at 1 because row 0 is the all-spindles row. Sheet row sl maps to
                ' Spindle(sl-1); for example, row 2 is the second spindle.
                For sl = 1 To spdDataModelSheet.RowCount - 1


                    ' The spindle's code address is the channel given to every Init call and to
                    ' the port busy calls for this row.
                    ch = GL_System.Project(idx).Spindle(sl - 1).SysPara.S_PRM_CODE_ADDRESS

                    'システムパラメータ
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 0) = True Or _
                       spdDataModelSheet.GetValue(0, 0) = True) Then
                        ' An area runs when this spindle's cell or the row-0 cell of the same
                        ' column is ticked. Each Hnr2K object is built on the first spindle's
                        ' pMbHnr and reaches the target spindle through ch.
                        With GL_System.Project(idx)
                            dm = New Hnr2K.mbSysParam(.Spindle(0).pMbHnr, 1)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ' Every area follows the same steps. Blinking pauses while the code
                            ' waits for the port and restarts for the transfer. The port is
                            ' released before the result is checked, so it is freed on failure
                            ' too. The tag string differs per area, from _1 to _10.
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_1")
                            LabelMoniCol.StartBlink()
                            ret = dm.InitSysParam(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ' PortError maps the raw return, and only 1 counts as success. Any
                            ' other value sets ErrCod, and Exit For leaves the spindle loop,
                            ' skipping the remaining areas and spindles; areas already cleared
                            ' stay cleared.
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)
                            If ret = 1 Then
                                ' System parameter flags are raised on the spindle of this row
                                ' (sl-1).
                                UpDateFlagSet(GL_System.Project(idx), KND_SYS_PARA, sl - 1)

                            Else
                                ErrCod = -1
                                Exit For
                            End If
                        End With
                    End If
                    'プログラムパラメータ
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 1) = True Or _
                       spdDataModelSheet.GetValue(0, 1) = True) Then

                        With GL_System.Project(idx)
                            ' モードインスペクショントルク対応
                            Dim pIsModeInspectionTorque As Boolean
                            ' The mode inspection torque layout is used only when the model allows
                            ' it and isLiteMoreVer14 confirms it for the project.
                            If _ModelFunctionLimit.ModeInspectionTorque AndAlso _
                                        isLiteMoreVer14(GL_System.Project(idx), 0, "") Then
                                pIsModeInspectionTorque = True
                            Else
                                pIsModeInspectionTorque = False
                            End If
                            ds = New Hnr2K.mbProgParam(.Spindle(0).pMbHnr, pIsModeInspectionTorque, 1)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_2")
                            LabelMoniCol.StartBlink()
                            ret = ds.InitProgParam(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)
                            If ret = 1 Then
                                ' Program parameter flags are also raised on this row's spindle.
                                UpDateFlagSet(GL_System.Project(idx), KND_PROGRAM_PARA, sl - 1)
                            Else
                                ErrCod = -1
                                Exit For
                            End If
                        End With
                    End If

                    '締付結果履歴
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 2) = True Or _
                       spdDataModelSheet.GetValue(0, 2) = True) Then

                        With GL_System.Project(idx)
                            ' モードインスペクショントルク対応
                            Dim pIsModeInspectionTorque As Boolean
                            If _ModelFunctionLimit.ModeInspectionTorque AndAlso _
                                        isLiteMoreVer14(GL_System.Project(idx), 0, "") Then
                                pIsModeInspectionTorque = True
                            Else
                                pIsModeInspectionTorque = False
                            End If
                            rs = New Hnr2K.mbResultArea(.Spindle(0).pMbHnr, pIsModeInspectionTorque, 1)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_3")
                            LabelMoniCol.StartBlink()
                            ' Clearing the result history raises no update flags.
                            ret = rs.InitResultData(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)
                            If ret <> 1 Then
                                ErrCod = -1
                                Exit For
                            End If
                        End With
                    End If

                    'トルクカーブ履歴
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 3) = True Or _
                        spdDataModelSheet.GetValue(0, 3) = True) Then

                        Dim pIsModeInspectionTorque As Boolean
                        pIsModeInspectionTorque = False
                        ' The flag is set to False just above, so this block always runs when the
                        ' column is ticked.
                        If False = pIsModeInspectionTorque Then
                            With GL_System.Project(idx)
                                ts = New Hnr2K.mbTrqCurve(.Spindle(0).pMbHnr, 1)
                                ' 2010/04/13 ポートビジー制御追加
                                LabelMoniCol.PauseBlink()
                                CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_4")
                                LabelMoniCol.StartBlink()
                                ' The first spindle's tool decides the channel. With Zigbee, the
                                ' fixed channel 101 goes to InitTrcInfo instead of ch, while the
                                ' busy, release and error calls still use ch.
                                If GL_System.Project(idx).Spindle(0).Tool.isZigbee = True Then
                                    ret = ts.InitTrcInfo(101)
                                Else
                                    ret = ts.InitTrcInfo(ch)
                                End If
                                ReleasePortBusy(GL_System.Project(idx), ch)
                                ' 2010/04/13 ポートビジー制御追加
                                LabelMoniCol.PauseBlink()
                                ret = PortError(ret, ch, GL_System.Project(idx).Name)
                                If ret <> 1 Then
                                    ErrCod = -1
                                    Exit For
                                End If
                            End With
                        End If

                    End If

                    'システムエラー履歴
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 4) = True Or _
                        spdDataModelSheet.GetValue(0, 4) = True) Then

                        With GL_System.Project(idx)
                            id = New Hnr2K.mbSysErr(.Spindle(0).pMbHnr, 1)

                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_5")
                            LabelMoniCol.StartBlink()
                            ' Clearing the system error history raises no update flags.
                            ret = id.InitSysErr(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)
                            If ret <> 1 Then
                                ErrCod = -1
                                Exit For
                            End If
                        End With

                    End If

                    '統計エリア
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 5) = True Or _
                       spdDataModelSheet.GetValue(0, 5) = True) Then

                        With GL_System.Project(idx)
                            sf = New Hnr2K.mbStatistics(.Spindle(0).pMbHnr, 1)

                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_6")
                            LabelMoniCol.StartBlink()
                            ' Statistics use ClearAllStat rather than an Init call, and no flags
                            ' are raised.
                            ret = sf.ClearAllStat(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)
                            If ret <> 1 Then
                                ErrCod = -1
                                Exit For
                            End If

                        End With

                    End If
                    'PLCラダー
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 6) = True Or _
                        spdDataModelSheet.GetValue(0, 6) = True) Then
                        With GL_System.Project(idx)
                            pl = New Hnr2K.mbPlcLadder(.Spindle(0).pMbHnr, 1)

                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_7")
                            LabelMoniCol.StartBlink()
                            ' Clearing the PLC ladder area raises no update flags.
                            ret = pl.InitPlcLadderArea(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)
                            If ret <> 1 Then
                                ErrCod = -1
                                Exit For
                            End If
                        End With
                    End If
                    'JOBパラメータ
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 7) = True Or _
                        spdDataModelSheet.GetValue(0, 7) = True) Then
                        With GL_System.Project(idx)
                            jp = New Hnr2K.mbJobParam(.Spindle(0).pMbHnr, 1)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_8")
                            LabelMoniCol.StartBlink()
                            ret = jp.InitJobParam(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)

                            If ret = 1 Then
                                ' Job flags are raised on Spindle(0), whichever spindle row is
                                ' being processed.
                                UpDateFlagSet(GL_System.Project(idx), KND_JOB_PARA, 0)
                            Else
                                ErrCod = -1
                                Exit For
                            End If
                        End With
                    End If
                    'VIN情報パラメータ
                    If ErrCod = 0 AndAlso (spdDataModelSheet.GetValue(sl, 8) = True Or _
                        spdDataModelSheet.GetValue(0, 8) = True) Then
                        With GL_System.Project(idx)
                            Dim pIsModeInspectionTorque As Boolean = True
                            'モードインスペクショントルクは除く
                            If (.ControllerType = Enum_ControllerType.Handy2000) OrElse (.ControllerType = Enum_ControllerType.Handy2000Lite) Then
                                pIsModeInspectionTorque = False
                            End If
                            si = New Hnr2K.mbIdAssign(.Spindle(0).pMbHnr, pIsModeInspectionTorque, 1)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_9")
                            LabelMoniCol.StartBlink()
                            ret = si.InitIdAssign(ch)
                            ReleasePortBusy(GL_System.Project(idx), ch)
                            ' 2010/04/13 ポートビジー制御追加
                            LabelMoniCol.PauseBlink()
                            ret = PortError(ret, ch, GL_System.Project(idx).Name)

                            If ret = 1 Then
                                ' ID assignment flags are also raised on Spindle(0) only.
                                UpDateFlagSet(GL_System.Project(idx), KND_ID_ASSIGN, 0)
                            Else
                                ErrCod = -1
                                Exit For
                            End If
                        End With
                    End If
                    'Socket Tray
                    If ErrCod = 0 Then
                        ' Only this column's own cell is converted with CBool; the others rely on
                        ' late-bound comparison with True.
                        If (CBool(spdDataModelSheet.GetValue(sl, 9)) = True) OrElse _
                            (spdDataModelSheet.GetValue(0, 9)) = True Then
                            With GL_System.Project(idx)
                                sk = New Hnr2K.mbSocketTray(.Spindle(0).pMbHnr, 1)
                                ' 2010/04/13 ポートビジー制御追加
                                LabelMoniCol.PauseBlink()
                                CheckPortBusy(GL_System.Project(idx), ch, "frmControlerDataClear_10")
                                LabelMoniCol.StartBlink()
                                ret = sk.InitSocketTrayParam(ch)
                                ReleasePortBusy(GL_System.Project(idx), ch)
                                ' 2010/04/13 ポートビジー制御追加
                                LabelMoniCol.PauseBlink()
                                ret = PortError(ret, ch, GL_System.Project(idx).Name)

                                If ret = 1 Then
                                    ' Socket tray flags go to Spindle(0), like the job and ID
                                    ' flags.
                                    UpDateFlagSet(GL_System.Project(idx), KND_SOCKET_TRAY_PARA, 0)
                                Else
                                    ErrCod = -1
                                    Exit For
                                End If
                            End With
                        End If
                    End If
                Next
                ProjectPortClose(GL_System.Project(idx), 0, True)
                ' StopBlink ends the monitor blinking that the area steps left paused.
                LabelMoniCol.StopBlink()
            Else
                ' If the port could not be opened, nothing is cleared and no success message is
                ' shown.
                ErrCod = -1
            End If
            ' The buttons are re-enabled on both the success and the failure path.
            setBottonEnable(True)

            Cursor.Current = Cursors.Default
            Me.Cursor = Cursors.Default
            If ErrCod = 0 Then

                ' Message 181 and DialogResult OK only after every selected area on every spindle
                ' succeeded. On failure the dialog stays open.
                gMsgOut(181, "")
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the cached data of one area as needing update. No decides the area and Sidx the
    ''' spindle index; codes outside the five KND values do nothing.
    ''' </summary>
    Private Sub UpDateFlagSet(ByRef pro As STR_PROJECT, ByVal No As Integer, ByVal Sidx As Integer)
        Dim ch As Integer
        'アップデイトフラグセット
        Select Case No
            Case KND_SYS_PARA
                ' A system parameter clear also flags the tool LED assignment and the trace arm
                ' system parameters.
                pro.Spindle(Sidx).SysPara.Update = 1
                pro.Spindle(Sidx).ToolLedAssign.Update = 1
                pro.Spindle(Sidx).TraceArmSysPara.Update = 1
            Case KND_PROGRAM_PARA
                ' Flags program channels 0 to 98 (99 entries), plus the channel-use flag.
                For ch = 0 To 98
                    pro.Spindle(Sidx).ProgPara.CH(ch).Update = 1
                Next ch
                pro.Spindle(Sidx).ChUseUpdate = 1
            Case KND_JOB_PARA
                ' Flags jobs 0 to 98 (99 entries), plus the job-use flag.
                For ch = 0 To 98
                    pro.Spindle(Sidx).JobPara.Job(ch).Update = 1
                Next ch
                pro.Spindle(Sidx).JobUseUpdate = 1
            Case KND_ID_ASSIGN
                pro.Spindle(Sidx).IdInfo.Update = 1
            Case KND_SOCKET_TRAY_PARA
                ' The socket tray area uses UpdatePara rather than Update.
                pro.Spindle(Sidx).SocketTraySetupData.UpdatePara = 1

        End Select
    End Sub

End Class
