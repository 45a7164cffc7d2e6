' Drives the program-parameter setup form: it loads localized captions and parameter data into the
' spread sheet, tracks which channel columns are shown, and syncs the Easy Edit and Easy Pulse
' panels with sheet cells. LoadForm must run first, because it fills the working channel-use flags
' (wkChUse), the combo data and strToolType that the later handlers read. The Easy Edit and Easy
' Pulse handlers find the sheet column by adding INTMeisaiGyoTyousei to the selected channel
' number. They write derived torque and pulse values into fixed rows of spdDataModelSheet.
Option Strict Off
Option Explicit On



Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports System.Math
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlHNRHeader
Imports ProgParaClassDefine
Imports ProgramParameterClass

Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

    '-------------------------------------------
    ' Language Change
    '   Main Menu, Sub Menu
    '   Common Message
    '-------------------------------------------

    Public Sub LoadForm(ByVal iDispType As Integer)

        ' Screen redrawing
        FpSpread1.ResumeLayout(True)

        ' Screen none display 2003/02/17 UPD START
        ' Initialize flag
        '  0: フォーム初期時（読込み後）
        '  1: フォーム初期後
        bInitial = True

        Dim bRet As Boolean
        Dim i As Integer

        ' Channel use flags
        If (iDispType = 0) Then
            ' Full load (iDispType 0) takes every channel-use flag from the spindle. Refresh mode
            ' (1) updates only the channels whose multi-channel assignment differs from the
            ' snapshot kept by CopyOldMultiChannel. Any other value leaves wkChUse as it is.
            For i = 0 To 98
                wkChUse(i) = GL_System.Project(PIdx).Spindle(SIdx).ChUse(i)
            Next i
        ElseIf (iDispType = 1) Then
            For i = 0 To 98
                If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel <> wkOldMultiChUse(i) Then
                    wkChUse(i) = GL_System.Project(PIdx).Spindle(SIdx).ChUse(i)
                End If
            Next i
        End If

        'Cursor
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' GL_Wait stays 1 while the form is loading and is reset to 0 once the data display is
        ' finished.
        GL_Wait = 1

        ' ---------------------------------------------------------
        ' Database Connect
        ' ----------------------------------------------------------
        Dim ctDB As ModelDataBase
        ctDB = ModelDataBase.GetInstance()

        '-----メイン
        Dim dsForm As DataSet
        dsForm = ctDB.selectFormComponentName(Me.Name, gLang)

        Dim list() As Control
        Dim intSelectchNum() As Integer
        Dim dataNum As Integer

        If dsForm.Tables(0).Rows.Count > 0 Then
            ' Each row pairs a control name (column 0) with localized text (column 1). The search
            ' includes nested controls. A row whose name matches no control but equals the form's
            ' own name sets the window caption instead.
            For i = 0 To dsForm.Tables(0).Rows.Count - 1
                list = Me.Controls.Find(dsForm.Tables(0).Rows(i)(0).ToString, True)
                If list.Length > 0 Then
                    list(0).Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
                ElseIf dsForm.Tables(0).Rows(i)(0).ToString = Me.Name Then
                    Me.Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
                End If
            Next i
        End If

        hd = ConstandDataReadDB("frmSystemParameterSetup_Button")
        hd2 = ConstandDataReadDB("frmProgramParameterSetup_SheetProgpara_Button")

        ' The same inspection-torque and version test also decides whether sheet rows 139 to 156
        ' are shown further down, so the combo list and those rows always switch together.
        If _ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
            hd3 = ConstandDataReadDB("frmProgramParameterSetup_SheetProgpara_ComboBoxInspectionTrq")
        Else
            hd3 = ConstandDataReadDB("frmProgramParameterSetup_SheetProgpara_ComboBox1")
        End If

        hd4 = ConstandDataReadDB("frmProgramParameterSetup_SheetProgpara_ComboBox2")
        'Replace Message for LANGUAGE changing function
        ' for Pokayoke
        If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess AndAlso GL_System.Project(PIdx).IsFieldBusAvailable = False Then
            hd5_a = ConstantDataReadDBComboData("Pokayoke_ComboList_Cordless")
        Else
            hd5_a = ConstantDataReadDBComboData("Pokayoke_ComboList")
        End If
        'Replace Message for LANGUAGE changing function
        lgKensaErrMsg = ConstandDataReadDB("frmProgramParameterSetup_Check_Err_Msg")

        If (iDispType = 0) Then
            ' Screen data first copy and display
            sheetPSet()

            ReDim intSelectchNum(99)
            dataNum = 0
            ' Only channels that are in use and standalone (iChannel 0, not merged into a
            ' multi-channel) are copied to the sheet. Their 1-based numbers are collected for the
            ' channel combo; for example, indexes 0 and 4 in use give the list 1, 5 with a count
            ' of 2.
            For i = 0 To 98
                'if use and no Multi channel
                If wkChUse(i) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel = 0 Then
                    'marge channel no
                    intSelectchNum(dataNum) = i + 1
                    'increment select count
                    dataNum = dataNum + 1
                    'change language channel, pre data,  ajustment
                    sheetPCopy(i, False)
                    ' DoEvents runs after each channel copy so the UI can repaint while up to 99
                    ' channels load.
                    Application.DoEvents()
                End If
            Next i

            'change language channel, pre data ,ajustment TO DATABASE
            setComboData(intSelectchNum, dataNum)
            If dataNum = 0 Then bRet = True

        End If

        ' Display caption
        Dim sSpd As String

        ' The suffix shows the spindle role: Type 1 adds "(MAS)" and anything else adds "(LOC)".
        ' For example, code address 3 on a Type 1 spindle in project "P1" appends "[P1 - 3(MAS)]"
        ' to the caption.
        If (GL_System.Project(PIdx).Spindle(SIdx).Type = 1) Then
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(MAS)"

        Else
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(LOC)"
        End If

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & sSpd & "]"

        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon

        ' Marks this spindle's form as open; FormClosing clears the flag again.
        GL_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Flag = True

        'プログラムパラメータの初期設定
        If (iDispType = 0) Then progparaPut(GL_System.Project(PIdx).Spindle(SIdx).ProgPara, wkChUse)

        ' On a full load this restores the stored window position and size; FormClosing makes the
        ' matching save call with mode 1.
        If iDispType = 0 Then Call MdlCommon.gFrmPosSize(Me, 0, 0, -1)

        'Cursor 
        Windows.Forms.Cursor.Current = Cursors.Default
        Me.Cursor = System.Windows.Forms.Cursors.Default
        '表示完了フラグを設定
        GL_Wait = 0

        Dim readOnlyFlag As Boolean
        If _ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
            readOnlyFlag = True
        Else
            readOnlyFlag = False
        End If


        Dim Cnt As Integer
        ' Rows 139 to 156 are visible only when inspection-torque mode is active and the version
        ' test passes; otherwise they are hidden.
        For Cnt = 139 To 156
            FpSpread1_Sheet1.Rows(Cnt).Visible = readOnlyFlag
        Next

        ' Verify highlighting runs only when the verify form is flagged open for this spindle and
        ' this project has verify entries.
        If GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag = True Then
            If gVerifycnt(PIdx) > 0 Then
                Dim dsKind As DataSet
                Dim strKind As String
                'Get Data
                dsKind = ctDB.selectVerifyData("Kind", "1", gLang)

                ' If the database returns no localized "Kind" label, the English text is used for
                ' matching against the verify entries.
                strKind = "Program Parameter"
                If dsKind.Tables(0).Rows.Count > 0 Then
                    strKind = DirectCast(dsKind.Tables(0).Rows(0)(0), String)
                End If

                ReDim intSelectchNum(99)
                Dim intSelectchCount As Integer = 0

                ' This list differs from the load loop above: it counts every in-use channel from
                ' the spindle, including merged multi-channels. It also replaces the channel combo
                ' data set earlier.
                For chk_CNT As Integer = 0 To 99
                    'if use
                    If GL_System.Project(PIdx).Spindle(SIdx).ChUse(chk_CNT) = 1 Then
                        'marge channel no
                        intSelectchNum(intSelectchCount) = chk_CNT + 1
                        'increment select count
                        intSelectchCount = intSelectchCount + 1
                    End If
                Next

                setComboData(intSelectchNum, intSelectchCount)

                For verify_CNT As Integer = 0 To gVerifycnt(PIdx) - 1

                    ' An entry is highlighted only when its trimmed kind, its 1-based spindle
                    ' number and its channel number all match as strings. The cell's row comes
                    ' from the entry and its column is 2 plus the channel number, so channel 5
                    ' maps to column 7.
                    If Trim(gVerify(PIdx).gVerifyDt(verify_CNT).Kind) = strKind Then
                        If gVerify(PIdx).gVerifyDt(verify_CNT).Spd = (SIdx + 1).ToString Then
                            For channel_CNT As Integer = 0 To intSelectchCount - 1
                                If gVerify(PIdx).gVerifyDt(verify_CNT).Ch = intSelectchNum(channel_CNT).ToString Then
                                    'channel
                                    Dim tmpCol As Integer = 2 + intSelectchNum(channel_CNT)
                                    'item
                                    Dim tmpRow As Integer = Val(gVerify(PIdx).gVerifyDt(verify_CNT).Row)
                                    If tmpRow >= 0 Then
                                        FpSpread1_Sheet1.Cells(tmpRow, tmpCol).BackColor = System.Drawing.Color.Yellow
                                        ' Appending "Yellow" to the Tag marks the cell as
                                        ' verify-highlighted, in addition to the visible colour.
                                        FpSpread1_Sheet1.Cells(tmpRow, tmpCol).Tag &= "Yellow"
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next

            End If
        End If


        ' Clearing bInitial after all cells are filled lets the change handlers treat later edits
        ' as user edits rather than load steps.
        bInitial = False

        ' Screen none display 2003/02/17 UPD END

        If iDispType = 0 Then
            ' The previous-parameter snapshot is reloaded from the spindle. Then every displayed
            ' standalone channel (same filter as the load loop) is passed to DispChangeDataFont
            ' with -1.
            ProgParaPrev.Init()
            ProgParaPrev = GL_System.Project(PIdx).Spindle(SIdx).ProgParaPrev
            For chn As Integer = 0 To 98
                If wkChUse(chn) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(chn).iChannel = 0 Then
                    DispChangeDataFont(-1, chn)
                End If
            Next

        End If

        ' strToolType is read from spindle 0 whatever SIdx is. chkToolType_SA later uses its last
        ' character to choose the straight or angle pulse table.
        strToolType = Trim(GL_System.Project(PIdx).Spindle(0).SysInfo.strToolType)

        ' Screen redrawing
        FpSpread1.ResumeLayout(True)

    End Sub

    Private Sub frmProgramParameterSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Parameter setup
        ' close check when system shutdown
        If chgMsgOn = True And GL_CloseFlag = False AndAlso gMsgOut(44, "") <> vbYes Then
            e.Cancel = True
            Exit Sub
        End If

        ' Parameter initialize
        RadioButton3.Checked = True
        ' Clearing both flags lets the spindle record know the form is closed and no edit is
        ' pending; the next gFrmPosSize call stores the window geometry.
        GL_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Edit = False
        Call MdlCommon.gFrmPosSize(Me, 1, 0, -1)
    End Sub

    ''' <summary>
    ''' Writes the start-torque rows for one channel column. Row 8 gets 8% and row 9 gets 12% of the
    ''' target, rounded up to 2 decimals. Row 12 gets 85%, capped at the spindle's percent value at
    ''' index 11. For example, a target of 50 gives 4.00, 6.00 and 42.50, unless the cap is lower.
    ''' </summary>
    Private Sub Set_StartTrq(ByVal intTargetCol As Integer, ByVal dmlTargetTrq As Decimal)
        spdDataModelSheet.SetValue(8, intTargetCol, MyRoundUp(dmlTargetTrq * 0.08, 2))
        spdDataModelSheet.SetValue(9, intTargetCol, MyRoundUp(dmlTargetTrq * 0.12, 2))

        If (MyRoundUp(dmlTargetTrq * 0.85, 2) > GL_System.Project(PIdx).Spindle(SIdx).dblProgramParameterPercentValue(11)) Then
            spdDataModelSheet.SetValue(12, intTargetCol, GL_System.Project(PIdx).Spindle(SIdx).dblProgramParameterPercentValue(11))
        Else
            spdDataModelSheet.SetValue(12, intTargetCol, MyRoundUp(dmlTargetTrq * 0.85, 2))
        End If

    End Sub

    ''' <summary>
    ''' Rounds away from zero at intKeta decimals. For example, 12.341 with 2 becomes
    ''' Ceiling(1234.1)/100 = 12.35, and -12.341 becomes Floor(-1234.1)/100 = -12.35.
    ''' </summary>
    Private Function MyRoundUp(ByVal dmlNum As Decimal, ByVal intKeta As Integer) As Decimal

        Dim dblKetaCurrent As Decimal = 10 ^ intKeta

        If dmlNum > 0 Then
            MyRoundUp = Ceiling(dmlNum * dblKetaCurrent) / dblKetaCurrent
        Else
            MyRoundUp = Floor(dmlNum * dblKetaCurrent) / dblKetaCurrent
        End If


    End Function
    ''' <summary>
    ''' Rounds toward zero at intKeta decimals. For example, 12.349 with 2 becomes Floor(1234.9)/100
    ''' = 12.34, and -12.349 becomes -12.34.
    ''' </summary>
    Private Function MyRoundDown(ByVal dmlNum As Decimal, ByVal intKeta As Integer) As Decimal

        Dim dblKetaCurrent As Decimal = 10 ^ intKeta

        If dmlNum > 0 Then
            MyRoundDown = Floor(dmlNum * dblKetaCurrent) / dblKetaCurrent
        Else
            MyRoundDown = Ceiling(dmlNum * dblKetaCurrent) / dblKetaCurrent
        End If


    End Function

    '***** 関数名 ToHalfAdjust *************************************************
    '
    ' 機能一覧　：四捨五入処理
    '
    ' 戻り値   　：Double：処理結果
    '
    ' 機能説明　：四捨五入を行った結果を返す
    '
    '*****************************************************************************
    Public Shared Function ToHalfAdjust(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        ' Rounds half away from zero by shifting the digits. For example, 1.25 with 1 digit gives
        ' Floor(12.5+0.5)/10 = 1.3, and -1.25 gives Ceiling(-12.5-0.5)/10 = -1.3. Zero takes the
        ' Ceiling branch and stays 0.
        Dim dCoef As Double = Math.Pow(10, iDigits)

        If (dValue > 0) Then
            Return (Math.Floor(dValue * dCoef + 0.5) / dCoef)
        Else
            Return (Math.Ceiling(dValue * dCoef - 0.5) / dCoef)
        End If
    End Function


    ''' <summary>
    ''' Reads only the final character of strToolType, so the string needs at least one character.
    ''' "A" returns 1; "S", "P" and any other character return 0.
    ''' </summary>
    Private Function chkToolType_SA() As Integer
        'strToolType
        Dim strGetLastCharacter As String
        strGetLastCharacter = strToolType.Substring(strToolType.Length - 1, 1)
        If strGetLastCharacter = "S" Or strGetLastCharacter = "P" Then
            chkToolType_SA = 0
        ElseIf strGetLastCharacter = "A" Then
            chkToolType_SA = 1
        Else
            chkToolType_SA = 0
        End If
    End Function


    Private Sub TabControl_EasyEdit_EasyPulse_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_EasyEdit_EasyPulse.SelectedIndexChanged
        ' On entering a tab, the header fields are first copied from the other tab's controls. The
        ' panel is then cleared and disabled if the selected channel has no data; otherwise it is
        ' loaded and enabled.
        If TabControl_EasyEdit_EasyPulse.SelectedIndex = INTTabControl_EasyEdit Then
            'Strat EasyEdit
            EasyEdit_Head_SetData()
            If CheckEqual_ChannelNo_NoData(IIf(IsNothing(cmbChNum.SelectedItem), "", cmbChNum.SelectedItem)) Then
                EasyEdit_EasyPulse_DataClear()
                EasyEdit_EasyPulse_Enabled(False)
            Else
                Call EasyEdit_EasyPulse_GetData(Integer.Parse(cmbChNum.SelectedItem))
                EasyEdit_EasyPulse_Enabled(True)
            End If
        ElseIf TabControl_EasyEdit_EasyPulse.SelectedIndex = INTTabControl_EasyPulse Then
            'Strat EasyPulse
            EasyPulse_Head_SetData()
            If CheckEqual_ChannelNo_NoData(cmbChNum.SelectedItem) Then
                EasyEdit_EasyPulse_DataClear()
                EasyEdit_EasyPulse_Enabled(False)
            Else
                Call EasyEdit_EasyPulse_GetData(Integer.Parse(cmbChNum_Pulse.SelectedItem))

                EasyEdit_EasyPulse_Enabled(True)
            End If
        Else
            ' On a third tab, the header fields are synced from whichever Easy tab was left, so
            ' both headers agree on return.
            If intTabControl_EasyEdit_EasyPulse_BeforeIndex = INTTabControl_EasyEdit Then
                'Last EasyEdit
                EasyPulse_Head_SetData()
            ElseIf intTabControl_EasyEdit_EasyPulse_BeforeIndex = INTTabControl_EasyPulse Then
                'Last EasyPulse
                EasyEdit_Head_SetData()
            End If
        End If
        ' The index is stored last so that the next switch knows which tab it came from.
        intTabControl_EasyEdit_EasyPulse_BeforeIndex = TabControl_EasyEdit_EasyPulse.SelectedIndex
    End Sub

    ''' <summary>
    ''' Records the multi-channel assignment for one channel index. LoadForm(1) compares against
    ''' this snapshot to decide which use flags to refresh.
    ''' </summary>
    Public Sub CopyOldMultiChannel(ByVal iChannel As Integer, ByVal idx As Integer)
        wkOldMultiChUse(idx) = iChannel
    End Sub

    '-------------------------------------------
    ' ID Information All clear and idinformation reguration
    '-------------------------------------------
    Private Sub ReUseChannelIdInfoCheck()
        ' Makes each channel referenced by an ID-info area visible again when it is in use,
        ' standalone and not yet shown. Channel numbers are 1-based and 0 means none, so channel 5
        ' gives index 4 and shows column 7, while 0 gives -1 and is skipped.
        Dim chnNo As Integer = 0
        For chn As Integer = 0 To _MyControl.IDInfoAreaCount - 1
            chnNo = GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(chn).ID_AREA1_CHANNEL - 1
            'if chn no then display
            If chnNo >= 0 Then
                If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(chnNo).iChannel = 0 AndAlso (GL_System.Project(PIdx).Spindle(SIdx).ChUse(chnNo) = 1 And wkChUse(chnNo) = False) Then
                    FpSpread1_Sheet1.Columns(3 + chnNo).Visible = True
                    wkChUse(chnNo) = 1
                End If
            End If
        Next chn
    End Sub

    '-------------------------------------------
    ' Pattern All clear and idinformation reguration
    '-------------------------------------------
    Private Sub ReUseChannelJobCheck()
        ' Same rule as the ID-info check, applied to the channel of every step (30 per job) in all
        ' 99 jobs.
        Dim chnNo As Integer = 0
        For i As Integer = 0 To 98
            For m As Integer = 0 To 29
                chnNo = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i).JobStep(m).JOB01_STEP01_CH - 1
                'if chn no then display
                If chnNo >= 0 Then
                    If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(chnNo).iChannel = 0 AndAlso (GL_System.Project(PIdx).Spindle(SIdx).ChUse(chnNo) = 1 And wkChUse(chnNo) = False) Then
                        FpSpread1_Sheet1.Columns(3 + chnNo).Visible = True
                        wkChUse(chnNo) = 1
                    End If
                End If
            Next m
        Next i
    End Sub

    '-------------------------------------------
    ' Multi-channel All clear and idinformation reguration
    '-------------------------------------------
    Private Sub ReUseChannelMultiChannelCheck()
        ' Same rule applied to the eight stage channels of each of the 99 multi-channel entries.
        Dim chnNo As Integer = 0
        For i As Integer = 0 To 98
            For m As Integer = 0 To 7
                chnNo = GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iStageCh(m) - 1
                'if chn no then display
                If chnNo >= 0 Then
                    If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(chnNo).iChannel = 0 AndAlso (GL_System.Project(PIdx).Spindle(SIdx).ChUse(chnNo) = 1 And wkChUse(chnNo) = False) Then
                        FpSpread1_Sheet1.Columns(3 + chnNo).Visible = True
                        wkChUse(chnNo) = 1
                    End If
                End If
            Next m
        Next i
    End Sub

    ' Redraw prev parameter when controller handshake
    Public Sub ReDrawAfterUpload()
        ' Called after a controller upload; it refreshes the previous-value snapshot and reruns
        ' the font redraw for each displayed standalone channel. Layout is suspended so the sheet
        ' repaints once.
        Dim i As Integer
        FpSpread1.SuspendLayout()
        ProgParaPrev.Init()
        ProgParaPrev = GL_System.Project(PIdx).Spindle(SIdx).ProgParaPrev
        For i = 0 To 98
            If wkChUse(i) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel = 0 Then
                DispChangeDataFont(-1, i)
            End If
        Next
        FpSpread1.ResumeLayout(True)

    End Sub

    Private Sub Button_QuickSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_QuickSet.Click
        Dim intToolMaxTrq As Double

        Dim dmlTargetTrq As Decimal

        ' Quick Set derives four torque fields from the target torque and marks them set. For
        ' example, a target of 10 gives 1.40 (14% up), 2.00 (20% up) and 9.00 (90% down). The last
        ' field gets 11.00 (110% up) unless the tool maximum is lower, in which case the tool
        ' maximum is used.
        dmlTargetTrq = CDec(uctParaEasy_P03_10.Value)

        uctParaEasy_P03_4.SetValue(True, MyRoundUp(dmlTargetTrq * 0.14, 2))
        uctParaEasy_P03_7.SetValue(True, MyRoundUp(dmlTargetTrq * 0.2, 2))
        uctParaEasy_P03_9.SetValue(True, MyRoundDown(dmlTargetTrq * 0.9, 2))

        intToolMaxTrq = GetToolMaxTrq(GL_System.Project(PIdx).Spindle(SIdx), 125.0, 1)
        If intToolMaxTrq < MyRoundUp(dmlTargetTrq * 1.1, 2) Then
            uctParaEasy_P03_11.SetValue(True, intToolMaxTrq)
        Else
            uctParaEasy_P03_11.SetValue(True, MyRoundUp(dmlTargetTrq * 1.1, 2))
        End If

        Dim intTargetChNo As Integer
        intTargetChNo = CInt(cmbChNum.SelectedItem)

        ' After the panel values are pushed to the sheet, row 6 of the channel column is set to 1
        ' and the start-torque rows are recomputed from the same target.
        Call EasyEdit_EasyPulse_SetData(intTargetChNo)

        'Select Program
        spdDataModelSheet.SetValue(6, intTargetChNo + INTMeisaiGyoTyousei, 1)

        Call Set_StartTrq(intTargetChNo + INTMeisaiGyoTyousei, dmlTargetTrq)

        ' When Easy Pulse is checked, the joint and out handlers are rerun so their derived rows
        ' are rewritten for the current slider positions.
        If Chk_EasyPulse.Checked = True Then
            Call Trk_EasyPulse_Joint_Scroll(sender, e)
            Call Trk_EasyPulse_Out_Scroll(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the Easy Edit header (channel selection, name, mode) into the Easy Pulse copies.
    ''' </summary>
    Private Sub EasyPulse_Head_SetData()
        cmbChNum_Pulse.SelectedIndex = cmbChNum.SelectedIndex
        txtChNm_Pulse.Text = txtChNm.Text
        cmbMode_Pulse.SelectedIndex = cmbMode.SelectedIndex
    End Sub


    Private Sub cmbChNum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMode.SelectedIndexChanged, cmbChNum.SelectedIndexChanged
        ' blnSyoriFlag blocks re-entry: the calls below can change combo selections and fire this
        ' handler again. The flag must be reset at the end, or every later change is ignored.
        If blnSyoriFlag = True Then Exit Sub
        blnSyoriFlag = True

        ' A new channel is remembered and then loaded, or cleared and disabled if it has no data.
        ' Selecting the same channel again (for example, after a mode change) reloads the header,
        ' data and Easy Pulse checkbox state only when that channel has data.
        If strEasyEdit_Pulse_ThisChannelNo <> cmbChNum.SelectedItem Then
            '2009 10 05 add 前回のchNumが今回と異なる場合、Channel変更時は前回のchは空白だった場合
            strEasyEdit_Pulse_ThisChannelNo = cmbChNum.SelectedItem
            If CheckEqual_ChannelNo_NoData(cmbChNum.SelectedItem) Then
                EasyEdit_EasyPulse_DataClear()
                EasyEdit_EasyPulse_Enabled(False)
            Else
                Call EasyEdit_EasyPulse_GetData(cmbChNum.SelectedItem)
                EasyEdit_EasyPulse_Enabled(True)

            End If
        Else
            '時刻ブレイク必要のため、
            If CheckNotEqual_ChannelNo_NoData(cmbChNum.SelectedItem) Then
                'Channel Data Set / SpreadSheetデータから表示用変数に取得
                Call EasyEdit_SetData_Head(Integer.Parse(cmbChNum.SelectedItem))

                Call EasyEdit_EasyPulse_GetData(Integer.Parse(cmbChNum.SelectedItem))

                Call Chk_EasyPulse_CheckBox_setEnabled()
            End If
        End If

        blnSyoriFlag = False
    End Sub

    Private Sub txtChNm_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChNm.Leave

        ' The edited name goes to row 2 of the channel column and to the Easy Pulse name box, but
        ' only when the selected channel has data.
        If CheckNotEqual_ChannelNo_NoData(cmbChNum.SelectedItem) = True Then
            Dim intTargetCol As Integer
            intTargetCol = Integer.Parse(cmbChNum.SelectedItem) + INTMeisaiGyoTyousei

            txtChNm_Pulse.Text = txtChNm.Text
            'Select Program
            spdDataModelSheet.SetValue(2, intTargetCol, txtChNm.Text)

        End If

    End Sub

    ''' <summary>
    ''' Binds each Easy Edit control to a fixed row (11, 14, 17, 18, 19, 26, 28, 39, 40) of
    ''' FpSpread1_Sheet1 in the given column. This lets the controls read and write those cells
    ''' directly.
    ''' </summary>
    Private Sub SetUctrlOfLinkObj(ByVal intTargetCol As Integer)
        Dim SheetO As FarPoint.Win.Spread.SheetView
        'set Link Sheet  no, row no, culum no
        SheetO = FpSpread1_Sheet1

        uctParaEasy_P03_4.SetLinkObj(SheetO.Cells(11, intTargetCol))
        uctParaEasy_P03_7.SetLinkObj(SheetO.Cells(14, intTargetCol))
        uctParaEasy_P03_9.SetLinkObj(SheetO.Cells(17, intTargetCol))
        uctParaEasy_P03_10.SetLinkObj(SheetO.Cells(18, intTargetCol))
        uctParaEasy_P03_11.SetLinkObj(SheetO.Cells(19, intTargetCol))
        uctParaEasy_P04_2.SetLinkObj(SheetO.Cells(26, intTargetCol))
        uctParaEasy_P04_4.SetLinkObj(SheetO.Cells(28, intTargetCol))
        uctParaEasy_P06_2.SetLinkObj(SheetO.Cells(39, intTargetCol))
        uctParaEasy_P06_3.SetLinkObj(SheetO.Cells(40, intTargetCol))


    End Sub

    Private Sub Chk_EasyPulse_CheckBox_setEnabled()
        Dim intTargetCol As Integer

        intTargetCol = CInt(cmbChNum.SelectedItem)
        intTargetCol = intTargetCol + INTMeisaiGyoTyousei

        '2010/10/7 repair
        Chk_EasyPulse.Enabled = False

        ' The checkbox is enabled only when the pulse mode combo is on index 1. Any other mode
        ' also unchecks it and resets and disables the sliders.
        If cmbMode_Pulse.SelectedIndex = 1 Then                                                           'Puls Modeは"Pulse" の場合    2010/10/7 Mod
            Chk_EasyPulse.Enabled = True
        Else
            '必要なデータを取る

            Chk_EasyPulse.Checked = False

            Call set_EasyPulse_TrackBar_init()

        End If


    End Sub

    Private Sub set_EasyPulse_TrackBar_Enabled(ByVal bl As Boolean)

        Trk_EasyPulse_Socket.Enabled = bl
        Trk_EasyPulse_Joint.Enabled = bl
        Trk_EasyPulse_Out.Enabled = bl

        'Pulse Modeは"Pulse" の場合    2010/10/7 Mod
        If blnPulseTool = True Then
            Trk_EasyPulse_Socket.Enabled = False
        End If

    End Sub

    Private Sub set_EasyPulse_TrackBar_init()

        ' Disables the sliders and resets them: joint and out go to their maximums and socket goes
        ' to the low end.
        Call set_EasyPulse_TrackBar_Enabled(False)

        Trk_EasyPulse_Socket.Value = Trk_EasyPulse_Joint.Minimum
        Trk_EasyPulse_Joint.Value = Trk_EasyPulse_Joint.Maximum
        Trk_EasyPulse_Out.Value = Trk_EasyPulse_Out.Maximum
    End Sub

    Private Sub set_EasyPulse_TrackBar_init(ByVal intTargetCol As Integer)

        Call set_EasyPulse_TrackBar_init()
        With spdDataModelSheet
            '2009 10 09 add ※E1_OldVerとE1の隠しデータはControllerの値を表示期間のみ保持
            .SetValue(134, intTargetCol, 0)
            .SetValue(135, intTargetCol, Trk_EasyPulse_Socket.Value)
            .SetValue(136, intTargetCol, Trk_EasyPulse_Joint.Value)
            .SetValue(137, intTargetCol, Trk_EasyPulse_Out.Value)
        End With

    End Sub

    Private Sub Trk_EasyPulse_Socket_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Trk_EasyPulse_Socket.Scroll
        Dim intTargetCol As Integer


        intTargetCol = CInt(cmbChNum_Pulse.SelectedItem)
        intTargetCol = intTargetCol + INTMeisaiGyoTyousei

        'GR140Lの計算式
        If chkToolType_SA() = INTToolType_Straight Then

            spdDataModelSheet.SetValue(52, intTargetCol, intEasyPulse_RunTime_S(Trk_EasyPulse_Socket.Value) / 1000)
            spdDataModelSheet.SetValue(51, intTargetCol, (intEasyPulse_RunTime_S(Trk_EasyPulse_Socket.Value) * 2) / 1000)

            If blEasyEditDebug = True Then
                Txb_AutoSetMoni.Text = "Trk_EasyPulse_Socket.Value = " + Trk_EasyPulse_Socket.Value.ToString _
                                    + vbCrLf + "Straight Tool " _
                                    + vbCrLf + "RunTime = " + (intEasyPulse_RunTime_S(Trk_EasyPulse_Socket.Value) / 1000).ToString _
                                    + vbCrLf + "StopTime = " + ((intEasyPulse_RunTime_S(Trk_EasyPulse_Socket.Value) * 2) / 1000).ToString _
                                    + vbCrLf
            End If

        ElseIf chkToolType_SA() = INTToolType_Angle Then

            spdDataModelSheet.SetValue(52, intTargetCol, intEasyPulse_RunTime_A(Trk_EasyPulse_Socket.Value) / 1000)
            spdDataModelSheet.SetValue(51, intTargetCol, (intEasyPulse_RunTime_A(Trk_EasyPulse_Socket.Value) * 2) / 1000)
            If blEasyEditDebug = True Then
                Txb_AutoSetMoni.Text = "Trk_EasyPulse_Socket.Value = " + Trk_EasyPulse_Socket.Value.ToString _
                                    + vbCrLf + "Angle Tool " _
                                    + vbCrLf + "RunTime = " + (intEasyPulse_RunTime_A(Trk_EasyPulse_Socket.Value) / 1000).ToString _
                                    + vbCrLf + "StopTime = " + ((intEasyPulse_RunTime_A(Trk_EasyPulse_Socket.Value) * 2) / 1000).ToString _
                                    + vbCrLf
            End If
        End If

        ' The socket slider position is always stored in row 135, so it can be restored even if no
        ' table row was written.
        spdDataModelSheet.SetValue(135, intTargetCol, Trk_EasyPulse_Socket.Value)

    End Sub

    Private Sub Trk_EasyPulse_Joint_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Trk_EasyPulse_Joint.Scroll
        Dim intTargetCol As Integer

        intTargetCol = CInt(cmbChNum_Pulse.SelectedItem)
        intTargetCol = intTargetCol + INTMeisaiGyoTyousei

        ' Row 57 gets the drive-slope table entry for the joint slider position, and row 136 keeps
        ' the position itself.
        spdDataModelSheet.SetValue(57, intTargetCol, intEasyPulse_DriveSlope(Trk_EasyPulse_Joint.Value))

        If blEasyEditDebug = True Then
            Txb_AutoSetMoni.Text = "Trk_EasyPulse_Joint.Value = " + Trk_EasyPulse_Joint.Value.ToString _
                                    + vbCrLf + "DriveSlope = " + intEasyPulse_DriveSlope(Trk_EasyPulse_Joint.Value).ToString
        End If

        spdDataModelSheet.SetValue(136, intTargetCol, Trk_EasyPulse_Joint.Value)

    End Sub

End Class
