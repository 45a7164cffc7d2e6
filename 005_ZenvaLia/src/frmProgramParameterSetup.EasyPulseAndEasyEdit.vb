' Partial form code for the pulse easy-edit page. It turns three trackbars (socket, joint and
' output) into values in the selected channel's column of spdDataModelSheet, and turns those
' stored values back into bar positions. It also keeps the pulse-page header controls in step with
' the main header and shows or hides channel columns on FpSpread1_Sheet1. Every handler finds the
' sheet column as the channel number plus INTMeisaiGyoTyousei. The shared flag blnSyoriFlag stops
' handlers from acting while a channel load is under way. The output formula in
' Trk_EasyPulse_Out_Scroll and the one in set_EasyPulse_InitData use the same Set_Adjustment and
' Set_RTTrq factors, so each reverses the other.
Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

    '********************************************************************
    '機能:出力調整スライドバーのスクロールイベント
    '********************************************************************
    Private Sub Trk_EasyPulse_Out_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Trk_EasyPulse_Out.Scroll
        ''出力調整を変更したタイミングでDBへ設定
        Dim intMeisaiCol As Integer
        Dim dblAdjust As Double
        Dim intRTTrq As Integer
        Dim intSetData As Integer

        ' The sheet column is the channel number plus the INTMeisaiGyoTyousei offset, for example
        ' channel 3 with an offset of 2 gives column 5.
        intMeisaiCol = CInt(cmbChNum_Pulse.SelectedItem)
        intMeisaiCol = intMeisaiCol + INTMeisaiGyoTyousei

        dblAdjust = Set_Adjustment()
        intRTTrq = Set_RTTrq()
        ' The level is row 18 divided by the torque parsed from the tool type, times the tool
        ' factor, times 100, plus the offset that the bar position selects from
        ' intEasyPulse_Adjustment. For example, 50 / 100 × 0.7 × 100 = 35, and an offset of -5
        ' gives 30.
        intSetData = ToHalfAdjust((((spdDataModelSheet.GetValue(18, intMeisaiCol) / intRTTrq) * dblAdjust) * 100) + intEasyPulse_Adjustment(Trk_EasyPulse_Out.Value), 0)
        ' Results below 1, including zero and negative values, are stored as 1, so row 53 always
        ' holds at least 1.
        If intSetData < 1 Then
            spdDataModelSheet.SetValue(53, intMeisaiCol, 1)
        Else
            spdDataModelSheet.SetValue(53, intMeisaiCol, intSetData)
        End If

        ' In debug mode the unrounded level is shown next to the value actually stored, so any
        ' rounding or clamping can be seen.
        If blEasyEditDebug = True Then
            Txb_AutoSetMoni.Text = "Trk_EasyPulse_Out.Value = " & Trk_EasyPulse_Out.Value.ToString & vbCrLf _
                                & "RT.Trq = " & intRTTrq.ToString & vbCrLf _
                                & strToolType & ":" & dblAdjust.ToString & vbCrLf _
                                & "PulseLevel = " & ((((spdDataModelSheet.GetValue(18, intMeisaiCol) / intRTTrq) * dblAdjust) * 100) + intEasyPulse_Adjustment(Trk_EasyPulse_Out.Value)).ToString & vbCrLf _
                                & "実際の設定値=" & spdDataModelSheet.GetValue(53, intMeisaiCol).ToString
        End If
        ' Row 137 keeps the bar position, and set_EasyPulse_InitData also writes it there.
        spdDataModelSheet.SetValue(137, intMeisaiCol, Trk_EasyPulse_Out.Value)
    End Sub

    Private Sub EasyEdit_Head_SetData()
        ' Index-to-index copying assumes that each pulse combo lists the same items in the same
        ' order as its main-header combo.
        cmbChNum.SelectedIndex = cmbChNum_Pulse.SelectedIndex
        txtChNm.Text = txtChNm_Pulse.Text
        cmbMode.SelectedIndex = cmbMode_Pulse.SelectedIndex
    End Sub


    '********************************************************************
    '機能:【パルス】チェックボックスのクリックイベント
    '引数:なし
    '戻値:なし
    '********************************************************************
    Private Sub Chk_EasyPulse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_EasyPulse.CheckedChanged
        ' blnSyoriFlag is True while cmbChNum_Pulse_SelectedIndexChanged loads a channel, so
        ' changes to the check box made by that code are ignored.
        If blnSyoriFlag = True Then
            Exit Sub
        End If
        If CheckEqual_ChannelNo_NoData(CStr(cmbChNum_Pulse.SelectedItem)) = True Then
            Exit Sub
        End If
        Dim intKeyCol As Integer
        intKeyCol = CInt(cmbChNum_Pulse.SelectedItem)
        intKeyCol = intKeyCol + INTMeisaiGyoTyousei
        ' The bars are reset for the column first. Only the checked state enables them and writes
        ' 1 to row 134.
        set_EasyPulse_TrackBar_init(intKeyCol)
        If Chk_EasyPulse.Checked = True Then
            set_EasyPulse_TrackBar_Enabled(True)
            spdDataModelSheet.SetValue(134, intKeyCol, 1)
        End If
    End Sub

    Private Sub set_EasyPulse_InitData(ByVal intTargetCol As Integer)
        Dim i As Integer
        Dim dblCheckData As Double
        Dim intRTTrq As Integer
        Dim dblAdjust As Double
        Dim intEasyPulse_RunTime() As Integer

        With spdDataModelSheet
            ' Row 52 is stored in seconds and the run-time tables are compared in milliseconds,
            ' for example 0.25 s becomes 250.
            dblCheckData = .GetValue(52, intTargetCol) * 1000 'タイマー値は秒なので
            'ソケットのスライドバー初期値
            If chkToolType_SA() = INTToolType_Angle Then
                ' After the assignment, the local array refers to the angle-tool or other-tool
                ' run-time table. The ReDim size is not kept.
                ReDim intEasyPulse_RunTime(intEasyPulse_RunTime_A.Length)
                intEasyPulse_RunTime = intEasyPulse_RunTime_A
            Else
                ReDim intEasyPulse_RunTime(intEasyPulse_RunTime_S.Length)
                intEasyPulse_RunTime = intEasyPulse_RunTime_S
            End If
            ' This assumes an ascending table. Position 0 takes values up to the first entry, the
            ' last position takes values at or above the last entry, and position i takes values
            ' in (table(i-1), table(i)]. With 100, 200, 300 a value of 150 gives 1. A later match
            ' overwrites an earlier one, and if nothing matches the bar keeps its old position.
            For i = 0 To Trk_EasyPulse_Socket.Maximum
                Select Case i
                    Case 0
                        If intEasyPulse_RunTime(i) >= dblCheckData Then
                            Trk_EasyPulse_Socket.Value = i
                        End If
                    Case Trk_EasyPulse_Socket.Maximum
                        If intEasyPulse_RunTime(i) <= dblCheckData Then
                            Trk_EasyPulse_Socket.Value = i
                        End If
                    Case Else
                        If intEasyPulse_RunTime(i - 1) < dblCheckData And dblCheckData <= intEasyPulse_RunTime(i) Then
                            Trk_EasyPulse_Socket.Value = i
                        End If
                End Select
            Next
            ' Setting Value in code does not raise the TrackBar Scroll event, so loading positions
            ' does not rewrite row 53.
            spdDataModelSheet.SetValue(135, intTargetCol, Trk_EasyPulse_Socket.Value)
            If blEasyEditDebug = True Then
                Txb_AutoSetMoni.Text = "ソケットのスライドバー初期値" & vbCrLf _
                                    & "dblCheckData = " & dblCheckData.ToString & vbCrLf _
                                    & "Trk_EasyPulse_Socket.Value = " & Trk_EasyPulse_Socket.Value.ToString & vbCrLf _
                                    & " : " & intEasyPulse_RunTime(Trk_EasyPulse_Socket.Value).ToString & vbCrLf & vbCrLf
            End If

            'ジョイントのスライドバー初期値
            dblCheckData = .GetValue(57, intTargetCol)
            ' The slope table is matched the other way round, as a descending table: interior
            ' position i takes values with table(i-1) > value >= table(i).
            For i = 0 To Trk_EasyPulse_Joint.Maximum
                Select Case i
                    Case 0
                        If intEasyPulse_DriveSlope(i) <= dblCheckData Then
                            Trk_EasyPulse_Joint.Value = i
                        End If
                    Case Trk_EasyPulse_Socket.Maximum
                        If intEasyPulse_DriveSlope(i) >= dblCheckData Then
                            Trk_EasyPulse_Joint.Value = i
                        End If
                    Case Else
                        If intEasyPulse_DriveSlope(i - 1) > dblCheckData And dblCheckData >= intEasyPulse_DriveSlope(i) Then
                            Trk_EasyPulse_Joint.Value = i
                        End If
                End Select
            Next
            spdDataModelSheet.SetValue(136, intTargetCol, Trk_EasyPulse_Joint.Value)
            If blEasyEditDebug = True Then
                Txb_AutoSetMoni.Text = Txb_AutoSetMoni.Text & "ジョイント初期値" & vbCrLf _
                                    & "dblCheckData = " & dblCheckData.ToString & vbCrLf _
                                    & "Trk_EasyPulse_Joint.Value = " & Trk_EasyPulse_Joint.Value.ToString & vbCrLf _
                                    & " : " & intEasyPulse_DriveSlope(Trk_EasyPulse_Joint.Value).ToString & vbCrLf & vbCrLf
            End If

            '出力調整のスライドバー初期値
            dblAdjust = Set_Adjustment()
            intRTTrq = Set_RTTrq()
            ' This reverses the scroll formula by taking the torque-based part away from row 53 to
            ' recover the offset. For example, 30 − 50 / 100 × 0.7 × 100 = −5, which is then found
            ' in the descending adjustment table.
            dblCheckData = ToHalfAdjust(.GetValue(53, intTargetCol) - (.GetValue(18, intTargetCol) / intRTTrq) * dblAdjust * 100, 0)
            For i = 0 To Trk_EasyPulse_Out.Maximum
                Select Case i
                    Case 0
                        If intEasyPulse_Adjustment(i) <= dblCheckData Then
                            Trk_EasyPulse_Out.Value = i
                        End If
                    Case Trk_EasyPulse_Out.Maximum
                        If intEasyPulse_Adjustment(i) >= dblCheckData Then
                            Trk_EasyPulse_Out.Value = i
                        End If
                    Case Else
                        If intEasyPulse_Adjustment(i - 1) > dblCheckData And dblCheckData >= intEasyPulse_Adjustment(i) Then
                            Trk_EasyPulse_Out.Value = i
                        End If
                End Select
            Next
            spdDataModelSheet.SetValue(137, intTargetCol, Trk_EasyPulse_Out.Value)
            If blEasyEditDebug = True Then
                Txb_AutoSetMoni.Text = Txb_AutoSetMoni.Text & "出力調整初期値" & vbCrLf _
                                    & "dblCheckData = " & dblCheckData.ToString & vbCrLf _
                                    & "Trk_EasyPulse_Out.Value = " & Trk_EasyPulse_Out.Value.ToString & vbCrLf _
                                    & " : " & intEasyPulse_Adjustment(Trk_EasyPulse_Out.Value).ToString & vbCrLf & vbCrLf
            End If
        End With

    End Sub

    '********************************************************************
    '機能:"セットグループ名"の"返車イベント"
    '引数:なし
    '戻値:なし
    '********************************************************************
    Private Sub txtChNm_Pulse_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChNm_Pulse.Leave
        ' チャンネル数が0の時は何もしない
        If CheckNotEqual_ChannelNo_NoData(CStr(cmbChNum_Pulse.SelectedItem)) = False Then Exit Sub

        Dim intMeisaiCol As Integer
        ' The earlier guard has already excluded the no-data channel, so the item is expected to
        ' parse as a number.
        intMeisaiCol = Integer.Parse(CStr(cmbChNum_Pulse.SelectedItem)) 'DBに使う場合、ここで列番号に変換する
        intMeisaiCol = intMeisaiCol + INTMeisaiGyoTyousei
        txtChNm.Text = txtChNm_Pulse.Text
        spdDataModelSheet.SetValue(2, intMeisaiCol, txtChNm_Pulse.Text)
    End Sub

    Private Sub cmbChNum_Pulse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChNum_Pulse.SelectedIndexChanged, cmbMode_Pulse.SelectedIndexChanged
        If blnSyoriFlag = True Then
            Exit Sub
        End If
        ' The flag is raised before controls are filled, so the change events those fills trigger
        ' return at once. It is cleared only at the end.
        blnSyoriFlag = True

        ' The remembered channel number tells a real channel switch apart from a mode change or a
        ' reselect of the same channel. A switch loads the channel's data, or clears and disables
        ' the page for the no-data entry.
        If strEasyEdit_Pulse_ThisChannelNo <> cmbChNum_Pulse.SelectedItem Then
            strEasyEdit_Pulse_ThisChannelNo = CStr(cmbChNum_Pulse.SelectedItem)
            If CheckEqual_ChannelNo_NoData(CStr(cmbChNum_Pulse.SelectedItem)) = True Then
                EasyEdit_EasyPulse_DataClear()
                EasyEdit_EasyPulse_Enabled(False)
            Else
                EasyEdit_EasyPulse_GetData(CInt(cmbChNum_Pulse.SelectedItem))
                EasyEdit_EasyPulse_Enabled(True)
            End If
        Else
            ' When the channel is unchanged, the pulse page's values are written back to the
            ' current channel and the check box enablement is refreshed.
            If CheckNotEqual_ChannelNo_NoData(CStr(cmbChNum_Pulse.SelectedItem)) <> False Then
                EasyEdit_EasyPulse_SetData(CInt(cmbChNum_Pulse.SelectedItem))
                Chk_EasyPulse_CheckBox_setEnabled()
            End If
        End If
        blnSyoriFlag = False
    End Sub

    Private Function Set_Adjustment() As Double
        Dim dblAdjust As Double

        ' The factor is 0.7 by default and 0.35 when blnPulseTool is set. Both output formulas use
        ' it.
        dblAdjust = 0.7
        If blnPulseTool = True Then
            dblAdjust = 0.35
        End If
        Return dblAdjust
    End Function

    Private Function Set_RTTrq() As Integer
        Dim intRTTrq As Integer

        ' Characters 7 to 9 of strToolType are read as the torque divisor. A shorter string or
        ' non-digits there throws.
        intRTTrq = Integer.Parse(strToolType.Substring(6, 3))
        Return intRTTrq
    End Function

    Private Sub chDisp(ByRef Prog As MdlHNRHeader.STR_PROGPARA, ByVal use() As Integer, ByVal cpflag As Boolean)

        Dim k As Integer
        Dim iStart As Integer

        iStart = 3

        With FpSpread1_Sheet1
            ' Channels 0 to 98 map to columns 3 to 101, so use must hold at least 99 entries.
            For k = 0 To 98
                If use(k) = 1 And MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).MuChPara(k).iChannel = 0 Then
                    ''最初のColumnは-5で表示するため、K=0の時にSheetをコピーしない
                    If k <> 0 Then
                        ' The Visible test runs before the second loop shows columns, so copying
                        ' and loading happen only for columns that are being shown for the first
                        ' time.
                        If .Columns(iStart + k).Visible = False Then
                            sheetPCopy(k, cpflag)
                        End If
                    End If
                    If cpflag = False Then
                        If .Columns(iStart + k).Visible = False Then
                            progparaPutSub(Prog, k)
                            '初期表示時に動作区分展開メソッドの実行
                            setEnable_P02_FASTENING_METHOD(k)
                        End If
                    Else
                        ' With cpflag set, only the channel number is written to row 1, and no
                        ' parameters are loaded.
                        .SetValue(1, iStart + k, Prog.CH(k).No)
                    End If
                End If
            Next

            ' Used channels whose iChannel is not 0 are neither shown nor hidden here and keep
            ' their current visibility.
            For k = 0 To 98
                If use(k) = 1 And MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).MuChPara(k).iChannel = 0 Then
                    .Columns(iStart + k).Visible = True
                ElseIf use(k) = 0 Then
                    .Columns(iStart + k).Visible = False
                End If
            Next
        End With

    End Sub
End Class
