' Runs the spread grid of the program parameter form and keeps its quick-edit panels in step with
' the same data. Columns from 3 upward hold channels 1 to 99 and each row holds one parameter;
' spdDataModelSheet carries the values and spdStyleModelSheet the cell styles. Grid events check
' each edit against the value captured when editing began, re-apply the enable rules that depend
' on the changed row, highlight the active channel's header and copy whole channel columns through
' a dialog. After a copy, the used-channel list goes to setComboData, which refills both channel
' combos and loads the first channel into the quick-edit and pulse tabs through
' EasyEdit_EasyPulse_GetData; EasyEdit_EasyPulse_SetData writes the panels back to the same rows.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model


Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form


    '-------------------------------------------------------------------------------
    '   メインシートのHead2の「0」データ有りの場合の"0"
    '-------------------------------------------------------------------------------

    '-------------------------------------------------------------------------------
    '   簡易編集_P02
    '-------------------------------------------------------------------------------

    '*******************************************************************************
    '   ローカル変数
    '*******************************************************************************

    '-------------------------------------------------------------------------------
    '   メインシートのspreadオブジェクト
    '-------------------------------------------------------------------------------

    Private Sub setCellStatus_SpreadProgpara(ByVal Row As Integer, ByVal Col As Integer, ByVal Locked As Boolean)
        Dim bkColor As Color

        Dim sv As SheetView = FpSpread1_Sheet1

        ' The argument is inverted before use, so passing True leaves the cell unlocked and False
        ' locks it; from here on Locked holds the cell's real lock state.
        Locked = Not Locked
        sv.Cells(Row, Col).Locked = Locked

        With sv.Cells(Row, Col)
            If Locked = False Then
                ' An editable cell is yellow when its Tag text contains "Yellow" anywhere and
                ' white otherwise, including when Tag is Nothing; a locked cell is light gray
                ' whatever its Tag.
                If .Tag Is Nothing Then
                    bkColor = Color.White
                Else
                    If .Tag.ToString.IndexOf("Yellow") <> -1 Then
                        bkColor = Color.Yellow

                    Else
                        bkColor = Color.White
                    End If
                End If
            Else
                bkColor = Color.LightGray
            End If
            sv.Cells(Row, Col).BackColor = bkColor
        End With

        sv = Nothing
    End Sub

    ''' <summary>
    ''' Applies the same colour rule as setCellStatus_SpreadProgpara to a parameter user control,
    ''' but bEnabled is taken as given: True enables it in yellow or white from its Tag, False
    ''' disables it in light gray.
    ''' </summary>
    Private Sub setUctrlStatus_Progpara(ByRef Uctrl As uctParaSetting, ByVal bEnabled As Boolean)

        Dim bkColor As Color

        Uctrl.Enabled = bEnabled

        With Uctrl
            If bEnabled = True Then
                If .Tag Is Nothing Then
                    bkColor = Color.White
                Else
                    If .Tag.ToString.IndexOf("Yellow") <> -1 Then
                        bkColor = Color.Yellow

                    Else
                        bkColor = Color.White
                    End If
                End If
            Else
                bkColor = Color.LightGray
            End If
            Uctrl.BackColor = bkColor
        End With
    End Sub

    Private Sub FpSpread1_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ButtonClicked
        Dim iCol As Integer
        Dim iRow As Integer
        Dim ret As DialogResult
        Dim AryUseCH() As Integer
        Dim UseCHCnt As Integer

        Dim sinf As StyleInfo

        iCol = e.Column
        ' Column -1 means the click did not land on a column, so nothing is done.
        If iCol = -1 Then Exit Sub
        iRow = e.Row

        ' The cell type is taken from the style set on this very cell in spdStyleModelSheet; only
        ' button cells open the copy dialog.
        sinf = spdStyleModelSheet.GetDirectInfo(iRow, iCol, Nothing)

        If TypeOf sinf.CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then

            ' The dialog gets the project and spindle indexes and the 99 channel-use flags
            ' (indexes 0 to 98); once it closes, selCopyCH tells per channel whether that column
            ' is a copy target.
            Dim dlg As New frmVariousParameterCopy(frmVariousParameterCopy.enmMode.ProgramParameter)
            dlg.PIdx = Me.PIdx
            dlg.SIdx = Me.SIdx
            For i As Integer = 0 To 98
                dlg.UsedCH(i) = wkChUse(i)
            Next
            ' Column 3 holds channel 1, so the 1-based channel number is the column minus 2;
            ' clicking column 5 gives CHIdx 3.
            dlg.CHIdx = iCol - 3 + 1

            ' Room for 100 entries, one more than the 99 channels the collection loop below can
            ' add.
            ReDim AryUseCH(99)

            ret = dlg.ShowDialog()

            ' Any result other than Cancel applies the copy; layout is suspended so the
            ' per-channel Copy calls repaint once at ResumeLayout.
            If ret <> DialogResult.Cancel Then
                Me.FpSpread1.SuspendLayout()
                For ch As Integer = 0 To 98
                    If dlg.selCopyCH(ch) = frmVariousParameterCopy.selData.ByCopyTo Then
                        ' Styles are copied from row 0 over all RowCount rows. Values are copied
                        ' from row 2 to the last row, so the channel name row travels with the
                        ' values. The source is the clicked column: clicking column 5 gives CHIdx
                        ' 3, and 3 + 3 - 1 = 5.
                        spdStyleModelSheet.Copy(0, 3 + dlg.CHIdx - 1, 0, 3 + ch, FpSpread1_Sheet1.RowCount, 1)
                        spdDataModelSheet.Copy(2, 3 + dlg.CHIdx - 1, 2, 3 + ch, FpSpread1_Sheet1.RowCount - 2, 1)
                        ' Each target channel is marked used and its iChannel cleared to 0, which
                        ' also keeps it in the combo list built below.
                        Me.wkChUse(ch) = 1
                        GL_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = 0
                    End If
                Next
                ' chDisp redraws the grid from the updated usage flags; the spindle is then
                ' flagged as edited and chgMsgOn raised.
                chDisp(GL_System.Project(PIdx).Spindle(SIdx).ProgPara, Me.wkChUse, True)
                Me.FpSpread1.ResumeLayout(True)

                GL_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Edit = True
                Me.chgMsgOn = True

                ' Collects, in ascending order, the 1-based numbers of channels in use whose
                ' iChannel is not 1; used channels 0 and 2 with iChannel 0 give AryUseCH = {1, 3}
                ' and UseCHCnt = 2.
                UseCHCnt = 0
                For ch As Integer = 0 To 98
                    If (Me.wkChUse(ch) = 1) And Not (GL_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = 1) Then
                        AryUseCH(UseCHCnt) = ch + 1
                        UseCHCnt += 1
                    End If
                Next

                setComboData(AryUseCH, UseCHCnt)

            End If

            ' The dialog is disposed whether or not the copy was applied.
            dlg.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Checks a committed edit in a channel column and puts back objPreviousValues, captured in
    ''' FpSpread1_EditModeOn, when the value is refused or left empty. Rows 6 and 50 are checked
    ''' here against the pulse drive setting in row 50; every other row goes to
    ''' _MyControl.checkNumCheck with the row, the new value, that channel's row 50 value and the
    ''' pulse tool flags.
    ''' </summary>
    Private Sub FpSpread1_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread1.Change

        Dim iRow As Integer         ' 点検表の行
        Dim ch As Integer           ' チャンネル
        Dim blnRet As Boolean       ' CHECK戻り値
        Dim intRet As Integer       ' CHECK戻り値


        If IsNothing(spdDataModelSheet) Then Exit Sub        '2015.04.07　Spreadが出来ていない時点で呼ばれる場合があるため
        iRow = e.Row

        ' Columns 0 to 2 are not channels; column 3 gives ch 0.
        ch = e.Column - 3
        If ch < 0 Then Exit Sub

        ' チャンネル名称の行は対象外
        If e.Row = 2 Then
            Exit Sub
        End If

        If spdDataModelSheet.GetValue(e.Row, e.Column) IsNot Nothing AndAlso spdDataModelSheet.GetValue(e.Row, e.Column).ToString <> "" Then
            Select Case e.Row
                Case 6            ' 工具番号                      2013.03.24 ADD
                    blnRet = True

                    ' パルスの時
                    If spdDataModelSheet.GetValue(50, e.Column) = frmProgramParameterSetup_Control.en_DriveControl.Pulse Then
                        ' Like "[678]" matches only a single character 6, 7 or 8, so "16" passes;
                        ' with the channel in pulse mode such a value is refused with message 51.
                        If spdDataModelSheet.GetValue(e.Row, e.Column).ToString Like "[678]" Then
                            MsgBox(Me.lgKensaErrMsg(51))
                            blnRet = False
                        End If
                    End If

                Case 50         ' 締め方法
                    blnRet = True

                    ' パルスの時
                    If spdDataModelSheet.GetValue(e.Row, e.Column) = frmProgramParameterSetup_Control.en_DriveControl.Pulse Then

                        ' ｸｲｯｸｾｯﾄﾃｰﾌﾞﾙ１ & ﾄﾙｸｼｪｲﾌﾟのチェック
                        intRet = CheckSettingsUsedInPulse(e.Column)

                        If intRet <> 0 Then
                            '-------------------------------------------------------------------------------
                            '   エラーメッセージの表示とFalseリターン
                            '-------------------------------------------------------------------------------
                            MsgBox(Me.lgKensaErrMsg(intRet))
                            blnRet = False
                        End If
                    End If

                Case Else
                    blnRet = _MyControl.checkNumCheck(iRow, spdDataModelSheet.GetValue(e.Row, e.Column), spdDataModelSheet.GetValue(50, e.Column), blnPulseTool, blnPulseOnlyTool)

            End Select

            ' On refusal the cell is made active again and the grid cell, not the data model, is
            ' set back to the value held before editing.
            If blnRet = False Then
                FpSpread1_Sheet1.SetActiveCell(e.Row, e.Column)
                FpSpread1_Sheet1.Cells(e.Row, e.Column).Value = objPreviousValues
            End If
        Else
            ' 空白の場合は元の値に戻す
            spdDataModelSheet.SetValue(e.Row, e.Column, objPreviousValues)
        End If
    End Sub

    ''' <summary>
    ''' パルスモードの時にシリアル通信設定と実行設定をﾁｪｯｸ
    ''' </summary>
    ''' <param name="iCol">チャンネルIndex(0～）</param>
    ''' <returns>0:チェックOK
    ''' 52:手動締結機能パルスアウトスロットルエラー
    ''' 53:第1解除機能エラー
    ''' 54:第2解除機能エラー
    ''' </returns>
    ''' <remarks></remarks>
    Private Function CheckSettingsUsedInPulse(ByVal iCol As Integer) As Integer
        '-------------------------------------------------------------------------------
        '   ｸｲｯｸｾｯﾄﾃｰﾌﾞﾙ１：手動締結機能パルスアウトスロットルエラー
        '-------------------------------------------------------------------------------
        If spdDataModelSheet.GetValue(6, iCol).ToString Like "[678]" Then
            Return 52                               ' 52:手動締結機能パルスアウトスロットルエラー
        End If

        '-------------------------------------------------------------------------------
        '   ｸｲｯｸｾｯﾄﾃｰﾌﾞﾙ１：第1解除機能エラー
        '-------------------------------------------------------------------------------
        If spdDataModelSheet.GetValue(144, iCol) = frmProgramParameterSetup_Control.en_OffOn.swOn Then
            ' Rows are checked in the order 6, 144, 152 and the first hit decides the code, so a
            ' channel with row 6 at "7" and row 144 on returns 52, not 53. Row 6 must hold a
            ' value, since ToString is called on it.
            Return 53                               ' 53:第1解除機能エラー
        End If

        '-------------------------------------------------------------------------------
        '   ｸｲｯｸｾｯﾄﾃｰﾌﾞﾙ１：第2解除機能エラー
        '-------------------------------------------------------------------------------
        If spdDataModelSheet.GetValue(152, iCol) = frmProgramParameterSetup_Control.en_OffOn.swOn Then
            Return 54                               ' 54:第2解除機能エラー
        End If

        ' 0 means none of the three settings conflicts with pulse drive; FpSpread1_Change shows
        ' lgKensaErrMsg for any other code.
        Return 0

    End Function

    ''' <summary>
    ''' Leaving edit mode as soon as a combo item is picked commits the choice without the user
    ''' having to leave the cell.
    ''' </summary>
    Private Sub FpSpread_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ComboSelChange

        ' セルを確定する
        Me.FpSpread1.EditMode = False

    End Sub

    ''' <summary>
    ''' Stores the active cell's value when editing starts; FpSpread1_Change restores it on refused
    ''' or empty input, so it has to be captured before each edit.
    ''' </summary>
    Private Sub FpSpread1_EditModeOn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FpSpread1.EditModeOn
        objPreviousValues = FpSpread1_Sheet1.ActiveCell.Value
    End Sub

    ''' <summary>
    ''' When the grid gains focus, the form that owns it is activated.
    ''' </summary>
    Private Sub FpSpread1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.Enter
        CType(FpSpread1, System.Windows.Forms.Control).FindForm.Activate()                    '2015.03.31 ADD
    End Sub

    ''' <summary>
    ''' Row 1 is the channel header: the column being left returns to white with window text and the
    ''' new one turns pale turquoise with royal blue text. Only columns 3 to 101, the 99 channel
    ''' columns, are touched, and the reset runs first, so moving within one column keeps it
    ''' highlighted.
    ''' </summary>
    Private Sub FpSpread1_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        If e.Column >= 3 And e.Column <= 3 + 98 Then
            Me.FpSpread1_Sheet1.Cells(1, e.Column).BackColor = Color.White
            Me.FpSpread1_Sheet1.Cells(1, e.Column).ForeColor = SystemColors.WindowText
        End If

        If e.NewColumn >= 3 And e.NewColumn <= 3 + 98 Then
            Me.FpSpread1_Sheet1.Cells(1, e.NewColumn).BackColor = Color.PaleTurquoise
            Me.FpSpread1_Sheet1.Cells(1, e.NewColumn).ForeColor = Color.RoyalBlue
        End If
    End Sub

    'Spreadにあるテキストボックス用のタイプのセルをクリックしたときにサブエディタが有効にならないようにする（2015.10.22）
    Private Sub FpSpread1_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles FpSpread1.SubEditorOpening
        ' Only date-time and number cells are cancelled; every other cell type still opens its
        ' sub-editor.
        If TypeOf Me.FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.DateTimeCellType Then
            e.Cancel = True
        ElseIf TypeOf Me.FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs after any cell in a channel column changes and re-applies the enable rule tied to that
    ''' row, passing the 0-based channel.
    ''' </summary>
    Private Sub FpSpread1_Sheet1_CellChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles FpSpread1_Sheet1.CellChanged
        Dim iRow As Integer         ' 点検表の行
        Dim ch As Integer           ' チャンネル

        If IsNothing(spdDataModelSheet) Then Exit Sub        '2015.04.07　Spreadが出来ていない時点で呼ばれる場合があるため

        iRow = e.Row

        ch = e.Column - 3
        If ch < 0 Then Exit Sub

        Me.FpSpread1.SuspendLayout()
        ' The handler detaches itself while the rules run, so CellChanged raised by cells changed
        ' in the meantime is not handled here; it is reattached once the dispatch ends.
        RemoveHandler FpSpread1_Sheet1.CellChanged, AddressOf FpSpread1_Sheet1_CellChanged

        ' DispChangeDataFont runs only once bInitial is False.
        If bInitial = False Then
            DispChangeDataFont(iRow, ch)
        End If

        Select Case iRow
            ' Rows 6 and 50 share one rule, setEnable_P02_FASTENING_METHOD; rows not listed
            ' trigger no rule.
            Case 6
                setEnable_P02_FASTENING_METHOD(ch)
            Case 50
                setEnable_P02_FASTENING_METHOD(ch)
            Case 44
                setEnable_P06_5_SP_LOW_SPEED(ch)
            Case 101
                setEnable_P09_4_COMPENSATE_SELECT(ch)
            Case 60
                setEnable_P07_7_MICRO_PULSE_SELECT(ch)
            Case 23
                setEnable_P04_1_RUNDOWN_ANGLE(ch)
            Case 41
                setEnable_P06_4_SP_HIGH_SPEED(ch)
            Case 65
                setEnable_P07_8_RVS_PULSE_SELECT(ch)
            Case 85
                setEnable_P09_1_SELF_TAP_SELECT(ch)
            Case 89
                setEnable_P09_2_S_MONITOR(ch)
            Case 103
                setEnable_P09_5_S_CURRENT_MONITOR(ch)
            Case 94
                setEnable_P09_3_F_MONITOR(ch)
            Case 108
                setEnable_P09_6_F_CURRENT_MONITOR(ch)
            Case 113
                setEnable_P10_1_COUNT_NO(ch)
            Case 144
                setEnable_P14_5_TR_MON_FUNCTION(ch)
            Case 152
                setEnable_P14_6_BTR_MON_FUNCTION(ch)
        End Select
        AddHandler FpSpread1_Sheet1.CellChanged, AddressOf FpSpread1_Sheet1_CellChanged
        Me.FpSpread1.ResumeLayout(True)
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 機能:SPREADのセルのロック設定
    '
    ' 引数:x                 : 列
    '      y                 : 行
    '      blnPulseKinsiTool : ロックする(True) / しない(False)
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub setSheetProgparaEnableByPulseKinsiTool(ByVal x As Integer, ByVal y As Integer, ByVal blnPulseKinsiTool As Boolean)
        ' The cell is unlocked first and locked again only when the flag is True, so the end state
        ' equals blnPulseKinsiTool; x is the column and y the row.
        FpSpread1_Sheet1.Cells(y, x).Locked = False

        If blnPulseKinsiTool = True Then
            FpSpread1_Sheet1.Cells(y, x).Locked = True

        End If

    End Sub

#Region "簡易編集"

    '==============================================================================
    '   簡易編集　共通の処理
    '==============================================================================
    '-----------------------------------------------------------------------------
    ' PJ&SP共に選択されているCH時の点検表からのセット ※cmbChkRowはCH一覧
    '-----------------------------------------------------------------------------
    Private Sub setComboData(ByVal ChClm() As Integer, ByVal ChCnt As Integer)

        ' ChClm holds 1-based channel numbers and ChCnt how many of them count; with ChCnt of zero
        ' or less both combos get the single no-data placeholder instead.
        Dim ci As Integer
        Dim clm As ArrayList = New ArrayList()

        '-----------------------------------------------------------------------------
        ' 処理開始
        ' コンボ設定
        '-----------------------------------------------------------------------------
        If ChCnt <= 0 Then
            ' CH数

            clm.Add(Me.STREasyEditCol_ChannelNo_NoData_1Space)
        Else
            ' CH数
            For ci = 0 To ChCnt - 1
                clm.Add(ChClm(ci))
            Next ci
        End If

        ' Both channel combos are cleared and filled from the same list, so their item indexes
        ' match.
        Me.cmbChNum.Items.Clear()
        Me.cmbChNum_Pulse.Items.Clear()
        ' CH数

        Me.cmbChNum.Items.AddRange(clm.ToArray)
        Me.cmbChNum_Pulse.Items.AddRange(clm.ToArray)
        ' blnSyoriFlag stays True from here to the end of the method, covering the selection
        ' changes below.
        Me.blnSyoriFlag = True

        '-----------------------------------------------------------------------------
        ' CH数[0]で初期化
        '-----------------------------------------------------------------------------
        If ChCnt <= 0 Then
            ' No channels: the panels are cleared and disabled, and the current channel becomes
            ' the placeholder.
            EasyEdit_EasyPulse_DataClear()
            EasyEdit_EasyPulse_Enabled(False)

            Me.strEasyEdit_Pulse_ThisChannelNo = Me.STREasyEditCol_ChannelNo_NoData_1Space
        Else
            ' Both combos select their first channel before Enabled(True), which parses
            ' cmbChNum.SelectedItem as an integer; items {1, 3} select channel 1 and load its
            ' column. The current channel is replaced only while it still holds a placeholder.
            Me.cmbChNum.SelectedIndex = 0
            Me.cmbChNum_Pulse.SelectedIndex = 0
            EasyEdit_EasyPulse_GetData(Me.cmbChNum.SelectedItem)
            EasyEdit_EasyPulse_Enabled(True)

            If CheckEqual_ChannelNo_NoData(Me.strEasyEdit_Pulse_ThisChannelNo) Then
                Me.strEasyEdit_Pulse_ThisChannelNo = Me.cmbChNum.SelectedItem
            End If
        End If
        Me.blnSyoriFlag = False
    End Sub

    '-----------------------------------------------------------------------------
    ' "－"データはデータなしの扱い
    '-----------------------------------------------------------------------------
    Private Function CheckEqual_ChannelNo_NoData(ByVal strCheckData As String) As Boolean

        ' True only for the two no-data placeholders; CheckNotEqual_ChannelNo_NoData returns the
        ' exact opposite for any input.
        Dim blnRetCode As Boolean

        blnRetCode = False
        '   1CHは点検表のコラムIndex以外にHead2を含んでいない為
        If strCheckData = Me.STREasyEditCol_ChannelNo_NoData_1Space Or
           strCheckData = Me.STREasyEditCol_ChannelNo_NoData Then
            blnRetCode = True
        End If

        Return blnRetCode
    End Function

    '-----------------------------------------------------------------------------
    ' "－"データはデータなしの扱い
    '-----------------------------------------------------------------------------
    Private Function CheckNotEqual_ChannelNo_NoData(ByVal strCheckData As String) As Boolean

        Dim blnRetCode As Boolean

        blnRetCode = False
        '   1CHは点検表のコラムIndex以外にHead2を含んでいない為
        If strCheckData <> Me.STREasyEditCol_ChannelNo_NoData_1Space And
           strCheckData <> Me.STREasyEditCol_ChannelNo_NoData Then
            blnRetCode = True
        End If

        Return blnRetCode
    End Function

    '-----------------------------------------------------------------------------
    ' 簡易編集画面のコントロールの制御
    '-----------------------------------------------------------------------------
    Private Sub EasyEdit_EasyPulse_Enabled(ByVal bl As Boolean)
        ' bl switches the controls of both tabs together; the mode combos stay disabled whenever
        ' any of the three pulse tool flags is set, even with bl True.
        Me.cmbChNum.Enabled = bl
        Me.txtChNm.Enabled = bl
        If Me.blnPulseKinsiTool = True Or Me.blnPulseTool = True Or Me.blnPulseOnlyTool = True Then
            Me.cmbMode.Enabled = False
        Else
            Me.cmbMode.Enabled = bl
        End If
        Me.uctParaEasy_P03_4.ValEnabled = bl
        Me.uctParaEasy_P03_7.ValEnabled = bl
        Me.uctParaEasy_P03_9.ValEnabled = bl
        Me.uctParaEasy_P03_10.ValEnabled = bl
        Me.uctParaEasy_P03_11.ValEnabled = bl
        Me.uctParaEasy_P04_2.ValEnabled = bl
        Me.uctParaEasy_P04_4.ValEnabled = bl

        Me.uctParaEasy_P06_2.ValEnabled = bl
        Me.uctParaEasy_P06_3.ValEnabled = bl
        Me.Button_QuickSet.Enabled = bl


        Me.cmbChNum_Pulse.Enabled = bl
        Me.txtChNm_Pulse.Enabled = bl
        If Me.blnPulseKinsiTool = True Or Me.blnPulseTool = True Or Me.blnPulseOnlyTool = True Then
            Me.cmbMode_Pulse.Enabled = False
            Me.cmbMode.Enabled = False
        Else
            Me.cmbMode_Pulse.Enabled = bl
            Me.cmbMode.Enabled = bl
        End If

        ' With bl True a channel must be selected in cmbChNum, since its item is parsed as an
        ' integer for the fastening-method rules; mode index 1, pulse, then also disables P06_3.
        If bl = True Then
            setEnable_P02_FASTENING_METHOD_Sheet_EasyEdit(Integer.Parse(CStr(Me.cmbChNum.SelectedItem)))

            ' パルスの時
            If Me.cmbMode.SelectedIndex = 1 Then
                Me.uctParaEasy_P06_3.ValEnabled = False
            End If

        End If

        '２０１３．１２．０９　ADD
        Chk_EasyPulse_CheckBox_setEnabled()

    End Sub

    '-----------------------------------------------------------------------------
    ' データクリア
    '-----------------------------------------------------------------------------
    Private Sub EasyEdit_EasyPulse_DataClear()
        Me.cmbChNum.SelectedIndex = -1
        Me.cmbChNum_Pulse.SelectedIndex = -1

        Me.txtChNm.Text = ""
        Me.txtChNm_Pulse.Text = ""

        Me.cmbMode.SelectedIndex = 0
        Me.cmbMode_Pulse.SelectedIndex = 0

        Me.Chk_EasyPulse.Checked = False

        'コントロール内の値の初期化（２０１３．１２．２１）
        set_EasyPulse_TrackBar_init()

        ' Both combos have just lost their selection, so this stores Nothing; setComboData
        ' overwrites it with the placeholder right after.
        Me.strEasyEdit_Pulse_ThisChannelNo = Me.cmbChNum.SelectedItem

    End Sub
    Private Sub EasyEdit_EasyPulse_GetData(ByVal intTargetCol As Integer)

        ' intTargetCol arrives as a channel number from the combo and becomes a sheet column by
        ' adding INTMeisaiGyoTyousei; both tabs are then filled from that column.
        intTargetCol = intTargetCol + INTMeisaiGyoTyousei

        With spdDataModelSheet
            '-----------------------------------------------------------------------------
            '   チャンネル名称
            '-----------------------------------------------------------------------------
            Me.txtChNm.Text = CType(IIf(IsNothing(.GetValue(2, intTargetCol)), "", .GetValue(2, intTargetCol)), String)       '2015.06.02 MOD

            '-----------------------------------------------------------------------------
            '   運転モード
            '-----------------------------------------------------------------------------
            Me.cmbMode.SelectedIndex = .GetValue(50, intTargetCol)      '2015.03.18
            ' Row 50 stores the mode combo index directly, index 1 being pulse; the combo is
            ' editable only while that grid cell is unlocked.
            Me.cmbMode.Enabled = Not FpSpread1_Sheet1.Cells(50, intTargetCol).Locked          '2015.04.16 ADD


            '-----------------------------------------------------------------------------
            ' P03
            '-----------------------------------------------------------------------------
            Me.uctParaEasy_P03_4.SetValue(False, .GetValue(11, intTargetCol))
            ' The P03, P04 and P06 controls read rows 11, 14, 17, 18, 19, 26, 28, 39 and 40 in the
            ' order they appear, each with False as the first SetValue argument.
            Me.uctParaEasy_P03_7.SetValue(False, .GetValue(14, intTargetCol))
            Me.uctParaEasy_P03_9.SetValue(False, .GetValue(17, intTargetCol))
            Me.uctParaEasy_P03_10.SetValue(False, .GetValue(18, intTargetCol))
            Me.uctParaEasy_P03_11.SetValue(False, .GetValue(19, intTargetCol))

            '-----------------------------------------------------------------------------
            ' P04
            '-----------------------------------------------------------------------------
            Me.uctParaEasy_P04_2.SetValue(False, .GetValue(26, intTargetCol))
            Me.uctParaEasy_P04_4.SetValue(False, .GetValue(28, intTargetCol))

            '-----------------------------------------------------------------------------
            ' P06
            '-----------------------------------------------------------------------------
            Me.uctParaEasy_P06_2.SetValue(False, .GetValue(39, intTargetCol))
            Me.uctParaEasy_P06_3.SetValue(False, .GetValue(40, intTargetCol))


            ' パルスの時
            If Me.cmbMode.SelectedIndex = 1 Then
                Me.uctParaEasy_P06_3.ValEnabled = False
            Else
                Me.uctParaEasy_P06_3.ValEnabled = True
            End If

            '-----------------------------------------------------------------------------
            '   チャンネル名称
            '-----------------------------------------------------------------------------
            Me.txtChNm_Pulse.Text = CType(IIf(IsNothing(.GetValue(2, intTargetCol)), "", .GetValue(2, intTargetCol)), String)       '2015.06.02 MOD

            '-----------------------------------------------------------------------------
            '   運転モード
            '-----------------------------------------------------------------------------
            Me.cmbMode_Pulse.SelectedIndex = .GetValue(50, intTargetCol)      '2015.03.18
            Me.cmbMode_Pulse.Enabled = Not FpSpread1_Sheet1.Cells(50, intTargetCol).Locked           '2015.04.16 ADD


            ' Loading writes data: with the pulse tab's mode at index 0, row 134 is set to 0, so
            ' the pulse-out check below takes the Else path for that channel.
            If Me.cmbMode_Pulse.SelectedIndex = 0 Then
                'パルスでないときは、パルスアウトスロットルの初期値が入っていない場合が想定されるため、初期値を設定する。
                .SetValue(134, intTargetCol, 0)
            End If

            '-----------------------------------------------------------------------------
            ' 動作モード=パルスでパルスアウトANの場合
            '-----------------------------------------------------------------------------

            ' パルスアウトスロットルがチェックされている場合
            If .GetValue(134, intTargetCol) = 1 Then
                ' Rows 135 to 137 feed the socket, joint and out track bars only when row 134 is
                ' 1; any other value disables them and resets their values.
                Me.Chk_EasyPulse.Checked = True
                Me.set_EasyPulse_TrackBar_Enabled(True)
                Me.Trk_EasyPulse_Socket.Value = .GetValue(135, intTargetCol)
                Me.Trk_EasyPulse_Joint.Value = .GetValue(136, intTargetCol)
                Me.Trk_EasyPulse_Out.Value = .GetValue(137, intTargetCol)

            Else
                Me.Chk_EasyPulse.Checked = False
                Me.set_EasyPulse_TrackBar_Enabled(False)

                'コントロール内の値の初期化（２０１３．１２．２１）
                set_EasyPulse_TrackBar_init()
            End If


            ' SetUctrlOfLinkObj runs last, once every control holds this channel's values.
            SetUctrlOfLinkObj(intTargetCol)

        End With

    End Sub

    '-----------------------------------------------------------------------------
    ' データ設定
    '-----------------------------------------------------------------------------
    Private Sub EasyEdit_EasyPulse_SetData(ByVal intTargetCol As Integer)
        With spdDataModelSheet

            ' The channel number becomes a sheet column the same way as in
            ' EasyEdit_EasyPulse_GetData.
            intTargetCol = intTargetCol + INTMeisaiGyoTyousei

            ' The selected tab decides which pair of name and mode controls is written: tab 0
            ' calls EasyPulse_Head_SetData and uses txtChNm and cmbMode, tab 1 calls
            ' EasyEdit_Head_SetData and uses the _Pulse pair; any other index writes neither pair.
            If Me.TabControl_EasyEdit_EasyPulse.SelectedIndex = 0 Then
                EasyPulse_Head_SetData()

                '-----------------------------------------------------------------------------
                '   チャンネル名称
                '-----------------------------------------------------------------------------
                .SetValue(2, intTargetCol, Me.txtChNm.Text)

                '-----------------------------------------------------------------------------
                '   運転モード
                '-----------------------------------------------------------------------------
                .SetValue(50, intTargetCol, Me.cmbMode.SelectedIndex)

            ElseIf Me.TabControl_EasyEdit_EasyPulse.SelectedIndex = 1 Then
                EasyEdit_Head_SetData()


                '-----------------------------------------------------------------------------
                '   チャンネル名称
                '-----------------------------------------------------------------------------
                .SetValue(2, intTargetCol, Me.txtChNm_Pulse.Text)

                '-----------------------------------------------------------------------------
                '   運転モード
                '-----------------------------------------------------------------------------
                .SetValue(50, intTargetCol, Me.cmbMode_Pulse.SelectedIndex)
            End If


            '-----------------------------------------------------------------------------
            ' 動作モード=パルスでパルスアウトANの場合
            '-----------------------------------------------------------------------------
            If Me.Chk_EasyPulse.Checked = True Then
                ' With the check box on, row 134 becomes 1 and rows 135 to 137 take the track bar
                ' values, the mirror of what GetData reads; otherwise the column is handed to
                ' set_EasyPulse_TrackBar_init.
                .SetValue(134, intTargetCol, 1)
                .SetValue(135, intTargetCol, Me.Trk_EasyPulse_Socket.Value)
                .SetValue(136, intTargetCol, Me.Trk_EasyPulse_Joint.Value)
                .SetValue(137, intTargetCol, Me.Trk_EasyPulse_Out.Value)
            Else
                set_EasyPulse_TrackBar_init(intTargetCol)
            End If

        End With
    End Sub

    '-----------------------------------------------------------------------------
    ' ページ設定
    '-----------------------------------------------------------------------------
    Private Sub EasyEdit_SetData_Head(ByVal intTargetCol As Integer)

        ' Unlike EasyEdit_EasyPulse_SetData, this ignores the selected tab and always writes the
        ' name and mode from the pulse tab's controls.
        intTargetCol = intTargetCol + INTMeisaiGyoTyousei

        Me.EasyPulse_Head_SetData()
        '-----------------------------------------------------------------------------
        '   チャンネル名称
        '-----------------------------------------------------------------------------
        Me.spdDataModelSheet.SetValue(2, intTargetCol, Me.txtChNm_Pulse.Text)
        '-----------------------------------------------------------------------------
        '   運転モード
        '-----------------------------------------------------------------------------
        Me.spdDataModelSheet.SetValue(50, intTargetCol, Me.cmbMode_Pulse.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Turns off the channel, name and mode controls of both tabs, the parameter user controls and
    ''' the quick-set button; the user controls are switched through Enabled rather than the
    ''' ValEnabled used in EasyEdit_EasyPulse_Enabled.
    ''' </summary>
    Private Sub SetDisableCtrl()

        Me.cmbChNum.Enabled = False
        Me.txtChNm.Enabled = False
        Me.cmbMode.Enabled = False
        Me.uctParaEasy_P03_4.Enabled = False
        Me.uctParaEasy_P03_7.Enabled = False
        Me.uctParaEasy_P03_9.Enabled = False
        Me.uctParaEasy_P03_10.Enabled = False
        Me.uctParaEasy_P03_11.Enabled = False
        Me.uctParaEasy_P04_2.Enabled = False
        Me.uctParaEasy_P04_4.Enabled = False

        '２０１３．１２．２１　ADD
        Me.uctParaEasy_P06_2.Enabled = False
        Me.uctParaEasy_P06_3.Enabled = False

        '２０１３．０２．１５　ADD
        Me.Button_QuickSet.Enabled = False

        Me.cmbChNum_Pulse.Enabled = False
        Me.txtChNm_Pulse.Enabled = False
        Me.cmbMode_Pulse.Enabled = False

    End Sub


#End Region

End Class
