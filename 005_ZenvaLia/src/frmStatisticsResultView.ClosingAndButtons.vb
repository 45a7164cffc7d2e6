' Closing, splitter-layout persistence, combo filling, chart-mode switching and the device read
' for this statistics view. ButtonCtlRead_Click checks the chosen sensor ID and channel against
' the project, then opens the port and reads parameters, info and samples in turn, each guarded by
' pStsCheck.AbortReq, which ButtonStop_Click sets. It then converts and shows whatever arrived.
' While a read runs, Cancel_Button is disabled, and FormClosing uses that to refuse closing unless
' GL_CloseFlag is set. Splitter distances are loaded in Shown and saved in FormClosing through
' splitIni.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.SpreadEvents
Imports FarPoint.Win.Spread
Imports Hnr2K

Partial Public Class frmStatisticsResultView
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    '関　数　名：frmStatisticsResultView_FormClosed
    '
    '機能説明　：フォームがクローズされるときの処理
    '
    '引数　　　：なし
    '
    '戻り値　　：なし
    '
    '備　考　　：
    '************************************************************************************************
    Private Sub frmStatisticsResultView_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


        ' Clears this view's flag on the SIdx spindle entry of the current project once the form
        ' has actually closed.
        GL_System.Project(PIdx).Spindle(SIdx).frmStatisticsResultView_Flag = False
        gFrmPosSize(Me, 1, 0, -1)
    End Sub

    '************************************************************************************************
    '関　数　名：frmStatisticsResultView_FormClosing
    '
    '機能説明　：フォームがクローズしようとするときの処理
    '
    '引数　　　：なし
    '
    '戻り値　　：なし
    '
    '備　考　　：
    '************************************************************************************************
    Private Sub frmStatisticsResultView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Checks the method name in the eighth stack frame. When the close came through
        ' DefFrameProc and the form has a ParentForm, the handler returns at once: nothing is
        ' cancelled and the splitters are not saved.
        Dim stTrace As StackTrace = New StackTrace(True)
        Dim styname As String = stTrace.GetFrame(7).GetMethod.Name
        If styname = "DefFrameProc" Then
            If Not Me.ParentForm Is Nothing Then
                Exit Sub
            End If
        End If
        ' Closing is allowed only while Cancel_Button is enabled or GL_CloseFlag is True.
        ' ButtonCtlRead_Click disables the button for the whole read, so closing is cancelled
        ' during it.
        If Cancel_Button.Enabled = True Or GL_CloseFlag = True Then
        Else
            e.Cancel = True
        End If

        ' Runs even when the close was just cancelled, so splitter positions are written on every
        ' close attempt that reaches here.
        splitIni(Me, 1)
    End Sub

    ''' <summary>
    ''' sw = 0 loads the two splitter distances and any other value saves them. They live in
    ''' ini\FrmSize.ini under the startup path, in a section named after the form, with keys SPLIT1
    ''' and SPLIT2.
    ''' </summary>
    Private Sub splitIni(ByVal Frm As System.Windows.Forms.Form, ByVal sw As Integer)
        If sw = 0 Then
            Try
                ' The current distance is the default, so missing keys keep the designer layout.
                ' If a stored value is rejected by the SplitContainer, the Catch swallows it, and
                ' a failure on SPLIT1 also skips SPLIT2.
                SplitContainer1.SplitterDistance = GetPrivateProfileInt(Frm.Name, "SPLIT1", SplitContainer1.SplitterDistance, Application.StartupPath & "\ini\FrmSize.ini")
                SplitContainer2.SplitterDistance = GetPrivateProfileInt(Frm.Name, "SPLIT2", SplitContainer2.SplitterDistance, Application.StartupPath & "\ini\FrmSize.ini")

            Catch ex As Exception
            End Try
        Else
            ' The integer distance reaches the string parameter through implicit conversion under
            ' Option Strict Off.
            WritePrivateProfileString(Frm.Name, "SPLIT1", SplitContainer1.SplitterDistance, Application.StartupPath & "\ini\FrmSize.ini")
            WritePrivateProfileString(Frm.Name, "SPLIT2", SplitContainer2.SplitterDistance, Application.StartupPath & "\ini\FrmSize.ini")
        End If
    End Sub

    Private Sub frmStatisticsResultView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Restores the splitters once the form is first shown; they are saved again from
        ' FormClosing.
        splitIni(Me, 0)
    End Sub

    '************************************************************************************************
    '関　数　名：Cancel_Button_Click
    '
    '機能説明　：「閉じる」ボタン押下イベント
    '
    '引数　　　：なし
    '
    '戻り値　　：なし
    '
    '備　考　　：
    '************************************************************************************************
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Goes through FormClosing, which lets the close proceed because this button is enabled.
        Me.Close()
    End Sub

    '************************************************************************************************
    '関　数　名：MakeIDList
    '
    '機能説明　：センサーIDコンボボックスにリスト化
    '
    '引数　　　：なし
    '
    '戻り値　　：なし
    '
    '備　考　　：
    '************************************************************************************************
    Private Sub MakeIDList()
        Dim i As Integer

        ' Adds one item per spindle, holding its S_PRM_CODE_ADDRESS as text. SelectedIndex is
        ' reset to 0 on every pass, so the first item ends up selected.
        ComboBoxID.Items.Clear()
        For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1
            ComboBoxID.Items.Add(GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS.ToString)
            ComboBoxID.SelectedIndex = 0
        Next

        ' With no spindles the read button is disabled; nothing here enables it again.
        If ComboBoxID.Items.Count < 1 Then
            ButtonCtlRead.Enabled = False
        End If

    End Sub

    '************************************************************************************************
    '関　数　名：MakeCHList
    '
    '機能説明　：CHコンボボックスにリスト化
    '
    '引数　　　：なし
    '
    '戻り値　　：なし
    '
    '備　考　　：
    '************************************************************************************************
    Private Sub MakeCHList()
        Dim i As Integer

        ' Channel indexes 0 to 98 are offered as labels 1 to 99, taken from Spindle(0) only. For
        ' example, ChUse(0) = 1 and ChUse(4) = 1 give the items "1" and "5".
        ComboBoxCH.Items.Clear()
        For i = 0 To 98
            If GL_System.Project(PIdx).Spindle(0).ChUse(i) = 1 Then
                ComboBoxCH.Items.Add((i + 1).ToString)
                ComboBoxCH.SelectedIndex = 0
            End If
        Next

        If ComboBoxCH.Items.Count < 1 Then
            ButtonCtlRead.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' ラジオボタン選択イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>ラジオボタン選択描画切り替え</para>
    ''' </remarks>
    Private Sub RadioButtonTRQ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonTRQ.CheckedChanged
        ' CheckedChanged fires on both the button being cleared and the one being set, so the
        ' Checked test makes only the newly selected button redraw. m_bInit stops redraws before
        ' setup is done. Both charts are reinitialised before their data is set again.
        If m_bInit = True And RadioButtonTRQ.Checked = True Then
            m_nDataSelectType = 0
            InitChart(0, m_nDataSelectType)
            InitChart(1, m_nDataSelectType)
            SetChartData(0, m_nDataSelectType)
            SetChartData(1, m_nDataSelectType)
        End If

    End Sub

    ''' <summary>
    ''' ラジオボタン選択イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>ラジオボタン選択描画切り替え</para>
    ''' </remarks>
    Private Sub RadioButtonANG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonANG.CheckedChanged
        If m_bInit = True And RadioButtonANG.Checked = True Then
            ' Type 1 follows the same redraw sequence as the TRQ button, which uses type 0.
            m_nDataSelectType = 1
            InitChart(0, m_nDataSelectType)
            InitChart(1, m_nDataSelectType)
            SetChartData(0, m_nDataSelectType)
            SetChartData(1, m_nDataSelectType)
        End If

    End Sub

    ''' <summary>
    ''' ラジオボタン選択イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>ラジオボタン選択描画切り替え</para>
    ''' </remarks>
    Private Sub RadioButtonTRQANG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonTRQANG.CheckedChanged
        If m_bInit = True And RadioButtonTRQANG.Checked = True Then
            ' Type 2 follows the same redraw sequence.
            m_nDataSelectType = 2
            InitChart(0, m_nDataSelectType)
            InitChart(1, m_nDataSelectType)
            SetChartData(0, m_nDataSelectType)
            SetChartData(1, m_nDataSelectType)
        End If
    End Sub

    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' pStsCheck is Nothing until the first read. Setting AbortReq takes effect at the next
        ' AbortReq check in ButtonCtlRead_Click, skipping any remaining reads.
        If IsNothing(pStsCheck) Then
        Else
            pStsCheck.AbortReq = True
            ButtonStop.Enabled = False
        End If

    End Sub

    Private Sub ButtonCtlRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCtlRead.Click

        Dim readID As Integer
        Dim readCH As Integer
        Dim bEnable As Boolean
        Dim i As Integer
        Dim sPara As mbStatistics.StatParamEntity
        Dim sInfo As mbStatistics.StatInfoEntity
        Dim iSampNum As Integer
        Dim rSampData As ArrayList
        Dim iRet As Integer
        Dim pStat As mbStatistics

        'センサーIDの取得
        readID = CnvStrToInt(ComboBoxID.Text)
        ' The ID must parse to something other than INT_NODATA and must equal the address of a
        ' connected spindle. For example, "7" with spindles at 3 and 5 gives message 64.
        If readID = INT_NODATA Then
            gMsgOut(64, "")  '入力異常(センサーID)  (%1テスト設定のセンサーID範囲外の場合)
            Exit Sub
        Else
            '接続されているIDと合っているかチェック
            bEnable = False
            For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                If readID = CInt(GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS) Then
                    bEnable = True
                    Exit For
                End If
            Next
            If bEnable = False Then
                gMsgOut(64, "")  '入力異常(センサーID)  (%1テスト設定のセンサーID範囲外の場合)
                Exit Sub
            End If
        End If

        'チャンネルの取得
        readCH = CnvStrToInt(ComboBoxCH.Text)
        If readCH = INT_NODATA Then
            gMsgOut(65, "")  '入力異常(センサーCH)  (%1センサーCHリスト番号数値系の異常の場合)
            Exit Sub
        Else
            '設定されているCHと合っているかチェック
            bEnable = False
            ' A channel is valid only if ChUse(readCH - 1) = 1 on spindle 0. For example, "5"
            ' passes only when ChUse(4) = 1, otherwise message 65.
            For i = 0 To 98
                If GL_System.Project(PIdx).Spindle(0).ChUse(i) = 1 Then
                    If readCH = i + 1 Then
                        bEnable = True
                        Exit For
                    End If
                End If
            Next
            If bEnable = False Then
                gMsgOut(65, "")  '入力異常(センサーCH)  (%1センサーCHリスト番号数値系の異常の場合)
                Exit Sub
            End If
        End If


        ' These targets are what the three reads below request.
        m_nTargetID = readID
        m_nTargetCH = readCH

        sPara = Nothing
        sInfo = Nothing

        iSampNum = 0
        rSampData = Nothing

        'ボタンをEnable=False
        ButtonCtlRead.Enabled = False
        ' With Cancel_Button disabled, FormClosing refuses to close the form until it is enabled
        ' again at the end of this method.
        Cancel_Button.Enabled = False
        ButtonFR.Enabled = False

        'カーソル形状変更
        Cursor.Current = Cursors.WaitCursor

        ' Becomes True if any one of the three reads succeeds. If none does, message 35 is shown
        ' after the display is rebuilt.
        m_bLoad = False

        ButtonStop.Enabled = False
        ' Lets the disabled buttons and the wait cursor repaint before the port is opened.
        Application.DoEvents()

        ' If the port does not open, no read happens and the conversion below gets Nothing and a
        ' zero sample count.
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = True Then

            ButtonStop.Enabled = True
            Application.DoEvents()

            ' A fresh reader is made for each read and kept in pStsCheck so that ButtonStop_Click
            ' can set its AbortReq.
            pStat = New mbStatistics(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            pStsCheck = pStat
            pStsCheck.AbortReq = False

            'EEPROMデータの取得
            If pStsCheck.AbortReq = False Then
                LabelMoniCol.PauseBlink()
                ' Each read is bracketed by CheckPortBusy and ReleasePortBusy with its own tag,
                ' and the label blinks only for the call itself.
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmStatisticsResultView_1")

                LabelMoniCol.StartBlink()
                iRet = pStat.ReadStatParam(m_nTargetID, m_nTargetCH)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()

                ' Only a return of 1 counts as success; otherwise sPara stays Nothing.
                If iRet = 1 Then
                    sPara = pStat.GetStatParam()
                    m_bLoad = True
                End If
            End If

            If pStsCheck.AbortReq = False Then
                LabelMoniCol.PauseBlink()
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmStatisticsResultView_2")

                LabelMoniCol.StartBlink()
                iRet = pStat.ReadStatInfo(m_nTargetID, m_nTargetCH)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()

                If iRet = 1 Then
                    sInfo = pStat.GetStatInfo()
                    m_bLoad = True
                End If
            End If

            If pStsCheck.AbortReq = False Then
                LabelMoniCol.PauseBlink()
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmStatisticsResultView_3")

                LabelMoniCol.StartBlink()
                iSampNum = pStat.ReadStatSamp(m_nTargetID, m_nTargetCH)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()

                ' Samples count as loaded only when the returned count is above zero.
                If iSampNum > 0 Then
                    rSampData = pStat.GetStatSampArr()
                    m_bLoad = True
                End If
            End If


            LabelMoniCol.StopBlink()
            ' Blinking is stopped both before and after the port is closed.
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()

            ButtonStop.Enabled = True
        Else
            ButtonStop.Enabled = True
            Application.DoEvents()
        End If

        ' The unit comes from the SIdx spindle, not from the spindle whose address matched readID.
        m_nS_PRM_UNIT = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
        '単位より小数点表示を設定
        SetDP()
        SetUnit()

        'フレックスデータ領域クリア
        InitStatParam()
        'フレックスデータ領域クリア
        InitStatSamp()

        'フレックスデータ領域クリア
        InitStatInfo()
        '---------グラフスプレッドの初期化（クリア）------
        m_nScrollLeft = 0

        InitSheetJudge()        '各種データ保持 を初期化
        InitSheetResult()       '結果データ保持 を初期化

        ' Conversion always runs, even after failed or skipped reads, so stale results are
        ' replaced by the cleared state.
        CnvStatParam(sPara)
        CnvStatInfo(sInfo)
        CnvStatSamp(iSampNum, rSampData)

        MakeDispJugeData()
        MakeDispStatData()

        MakeDispStatUnit()

        DispSheetJudge()        '得られたデータをスプレッドへ書き込み
        DispSheetResult()      '結果データ書き込み

        ' The charts are redrawn in the mode currently chosen by the radio buttons.
        InitChart(0, m_nDataSelectType)
        InitChart(1, m_nDataSelectType)
        SetChartData(0, m_nDataSelectType)
        SetChartData(1, m_nDataSelectType)

        If m_bLoad = False Then
            gMsgOut(35, "")
        End If
        ' Set whether or not any data was loaded.
        blnDataEnabled = True
        Cursor.Current = Cursors.Default

        ' ButtonStop is left enabled here, and the other buttons are restored in the same order
        ' they were disabled.
        ButtonCtlRead.Enabled = True
        Cancel_Button.Enabled = True
        ButtonFR.Enabled = True

    End Sub

End Class
