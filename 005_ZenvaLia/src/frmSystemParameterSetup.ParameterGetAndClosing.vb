' Copies the values edited on the system parameter spreadsheet into a spindle's system parameter
' record and keeps several open forms consistent with that record. Each value is read from column
' 3 of a fixed sheet row, scaled or offset where needed, and compared with the stored value; any
' difference sets the record's Update to 1. OK_Button_Click validates the sheet and asks for
' confirmation before saving. If gear or unit settings changed, it also resets channel, job and
' multi-channel data on spindles 0 to 9, then redraws the span rows on the other spindles' open
' forms. The closing handler asks before discarding unsaved edits, clears the spindle's open and
' edit flags, and passes the sheet to GroupIniPut. kaniDisp restores range-group expansion from
' the project's saved SHEETPOS(1) state.
Partial Public Class frmSystemParameterSetup
    Inherits System.Windows.Forms.Form


    '---------------------------------------------------------------------------
    '   機能        :system parameter値の設定(sysprmを受け取り）
    '
    '   返り値      :なし
    '
    '   機能説明    :
    '
    '   備考        :
    '---------------------------------------------------------------------------
    Private Sub sysparaGet(ByRef Sys As MdlHNRHeader.STR_SYSPARA)
        ' Values are stored in sheet row order, and each field is written even when unchanged;
        ' Update is only ever set to 1 here and never cleared.
        Dim i, j As Integer
        Dim targetStr As String
        Dim target() As String
        Dim strID_POSITION As String
        Dim strWIRELESS_CHANNEL As String


        'Now we work with this specific sheet

        With Me.FpSpread_Sheet

            '-- 拡張ギア

            checkUpdateDataCalcAdd(Sys, Sys.S_PRM_CODE_ADDRESS, 1) '工程管理アドレス

            checkUpdateData(Sys, Sys.S_PRM_UNIT, 2)

            checkUpdateData(Sys, Sys.S_PRM_EX_GEAR_SELECT, 3)

            ' Stored as the cell value times 100, so a cell of 1.5 is stored as 150;
            ' OK_Button_Click divides by 100 when it compares the cell with the stored value.
            checkUpdateData(Sys, Sys.S_PRM_EX_GEAR_RATIO, 4, 100)

            'span select
            checkUpdateData(Sys, Sys.S_PRM_SYSTEM_SPAN, 6, 10)

            checkUpdateData(Sys, Sys.S_PRM_SPAN_SELECT, 7)

            'angle span select
            checkUpdateData(Sys, Sys.S_PRM_SYSTEM_ANG_SPAN, 8, 10)

            checkUpdateData(Sys, Sys.S_PRM_ANG_SPAN_SELECT, 9)

            '--

            checkUpdateData(Sys, Sys.S_PRM_RVS_TRQ_LIMIT, 11)

            checkUpdateData(Sys, Sys.S_PRM_PRCAL_CHECK, 12)

            checkUpdateData(Sys, Sys.S_PRM_SAFETY_LEVEL, 13)

            ' Scaled by 1000, so a cell of 0.25 is stored as 250.
            checkUpdateData(Sys, Sys.S_PRM_SAFETY_TIME, 14, 1000)

            checkUpdateData(Sys, Sys.S_PRM_CH_CONT_SELECT, 15)

            checkUpdateData(Sys, Sys.S_PRM_ID_SELECT, 17)

            ' The old string is kept because the field is rebuilt from empty, and the change check
            ' needs the previous value.
            strID_POSITION = Sys.S_PRM_ID_POSITION
            Sys.S_PRM_ID_POSITION = ""

            ' Rows 18 to 42 append 25 characters in row order: a cell whose text is "1" writes
            ' "0", and any other value writes "1"; a cell whose Value is Nothing throws on
            ' ToString.
            For i = 0 To 24
                Sys.S_PRM_ID_POSITION = Sys.S_PRM_ID_POSITION & IIf(Me.FpSpread_Sheet.Cells(18 + i, 3).Value.ToString = "1", "0", "1")
            Next i

            ' With row 18 holding "0" and every other row "1", the string is "1" followed by 24
            ' zeros, then these seven zeros, for 32 characters.
            Sys.S_PRM_ID_POSITION = Sys.S_PRM_ID_POSITION + "0000000"  'ID_POSITION 32チャンネル分作成（使用しないところは"0")

            ' The new string goes to frmIDAreaAssign before the comparison, so that form receives
            ' it whether or not anything changed.
            frmIDAreaAssign.setS_PRM_ID_POSITION(Sys.S_PRM_ID_POSITION)

            If strID_POSITION <> Sys.S_PRM_ID_POSITION Then             '   2001.08.20 DLL更新のためフラグセット
                Sys.Update = 1
            End If

            checkUpdateData(Sys, Sys.S_PRM_ID_LOCK, 43)

            checkUpdateData(Sys, Sys.S_PRM_COUNTER, 44)

            '   2001.08.20 DLL更新のためトレースのパラメータにフラグセット
            checkUpdateData(Sys, Sys.S_PRM_TRC_SAMPLE, 46)

            checkUpdateData(Sys, Sys.S_PRM_TRC_START_POINT, 47)

            checkUpdateData(Sys, Sys.S_PRM_TRC_OVER, 48)

            checkUpdateData(Sys, Sys.S_PRM_PLC_DATA_LENGTH, 53)

            checkUpdateData(Sys, Sys.S_PRM_PLC_STOP_BIT, 54)

            '--
            checkUpdateData(Sys, Sys.S_PRM_PC2_SELECT, 56)

            checkUpdateData(Sys, Sys.S_PRM_PC2_BOARDRATE, 57)
            If Sys.S_PRM_PC2_BOARDRATE <> .Cells(57, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC2_BOARDRATE = .Cells(57, 3).Value

            ' From here to the field-bus rows, values are compared and stored inline, with no
            ' scaling; each compare and each assignment reads the cell again.
            If Sys.S_PRM_PC2_PARITY <> .Cells(58, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC2_PARITY = .Cells(58, 3).Value

            If Sys.S_PRM_PC2_DATA_LENGTH <> .Cells(59, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC2_DATA_LENGTH = .Cells(59, 3).Value

            If Sys.S_PRM_PC2_STOP_BIT <> .Cells(60, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC2_STOP_BIT = .Cells(60, 3).Value

            '--

            If Sys.S_PRM_PC1_SELECT <> .Cells(62, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC1_SELECT = .Cells(62, 3).Value

            If Sys.S_PRM_PC1_BOARDRATE <> .Cells(63, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC1_BOARDRATE = .Cells(63, 3).Value

            If Sys.S_PRM_PC1_PARITY <> .Cells(64, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC1_PARITY = .Cells(64, 3).Value

            If Sys.S_PRM_PC1_DATA_LENGTH <> .Cells(65, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC1_DATA_LENGTH = .Cells(65, 3).Value

            If Sys.S_PRM_PC1_STOP_BIT <> .Cells(66, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC1_STOP_BIT = .Cells(66, 3).Value

            If Sys.S_PRM_PC1_DATA_OUT <> .Cells(67, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_PC1_DATA_OUT = .Cells(67, 3).Value

            '--

            '   2001.08.20 DLL更新のためTCPIPのパラメータにフラグセット
            targetStr = .Cells(69, 3).Value
            target = targetStr.Split(CChar(".")) '配列作成
            If Sys.S_PRM_TCPIP_IP_ADDRESS0 <> CDbl(target(0)) Then              'IPアドレス0
                Sys.Update = 1
            End If
            ' The comparison uses CDbl, but the stored value uses CInt, so a part such as "1.6"
            ' counts as changed against 1 and is stored as 2.
            Sys.S_PRM_TCPIP_IP_ADDRESS0 = CInt(target(0))

            If Sys.S_PRM_TCPIP_IP_ADDRESS1 <> CDbl(target(1)) Then              'IPアドレス1
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_IP_ADDRESS1 = CInt(target(1))

            If Sys.S_PRM_TCPIP_IP_ADDRESS2 <> CDbl(target(2)) Then              'IPアドレス2
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_IP_ADDRESS2 = CInt(target(2))

            If Sys.S_PRM_TCPIP_IP_ADDRESS3 <> CDbl(target(3)) Then              'IPアドレス3
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_IP_ADDRESS3 = CInt(target(3))

            ' The subnet mask is split the same way as the IP address and has the same four-part
            ' requirement.
            targetStr = .Cells(70, 3).Value
            target = targetStr.Split(CChar(".")) '配列作成
            If Sys.S_PRM_TCPIP_SUB_NET_MASK0 <> CDbl(target(0)) Then              'サブネットマスク0
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_SUB_NET_MASK0 = CInt(target(0))

            If Sys.S_PRM_TCPIP_SUB_NET_MASK1 <> CDbl(target(1)) Then              'サブネットマスク1
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_SUB_NET_MASK1 = CInt(target(1))

            If Sys.S_PRM_TCPIP_SUB_NET_MASK2 <> CDbl(target(2)) Then              'サブネットマスク2
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_SUB_NET_MASK2 = CInt(target(2))

            If Sys.S_PRM_TCPIP_SUB_NET_MASK3 <> CDbl(target(3)) Then              'サブネットマスク3
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_SUB_NET_MASK3 = CInt(target(3))

            ' The gateway uses the same four-part split, and its fields are updated one by one.
            targetStr = .Cells(71, 3).Value
            target = targetStr.Split(CChar(".")) '配列作成
            If Sys.S_PRM_TCPIP_GATEWAY0 <> CDbl(target(0)) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_GATEWAY0 = CInt(target(0))

            If Sys.S_PRM_TCPIP_GATEWAY1 <> CDbl(target(1)) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_GATEWAY1 = CInt(target(1))

            If Sys.S_PRM_TCPIP_GATEWAY2 <> CDbl(target(2)) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_GATEWAY2 = CInt(target(2))

            If Sys.S_PRM_TCPIP_GATEWAY3 <> CDbl(target(3)) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_GATEWAY3 = CInt(target(3))

            If Sys.S_PRM_TCPIP_ALIVE_TIME <> .Cells(72, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_TCPIP_ALIVE_TIME = .Cells(72, 3).Value

            '--

            If Sys.S_PRM_FIELD_TYPE <> .Cells(74, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_FIELD_TYPE = .Cells(74, 3).Value

            If Sys.S_PRM_FIELD_BYTE_ORDER <> .Cells(75, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_FIELD_BYTE_ORDER = .Cells(75, 3).Value

            If Sys.S_PRM_FIELD_IN_BYTE_LENGTH <> .Cells(76, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_FIELD_IN_BYTE_LENGTH = .Cells(76, 3).Value

            If Sys.S_PRM_FIELD_OUT_BYTE_LENGTH <> .Cells(77, 3).Value Then
                Sys.Update = 1
            End If
            Sys.S_PRM_FIELD_OUT_BYTE_LENGTH = .Cells(77, 3).Value

            '--

            checkUpdateData(Sys, Sys.S_PRM_STATICTICS, 78)

            '--

            checkUpdateDataCalcAdd(Sys, Sys.S_PRM_MULTISPINDLE, 79) '多軸コントロールPC軸数

            checkUpdateData(Sys, Sys.S_PRM_MLT_SYNC_TIGHTENING, 80)

            checkUpdateData(Sys, Sys.S_PRM_MLT_SYNC_LOOSENING, 81)

            checkUpdateData(Sys, Sys.S_PRM_MLT_SYNC_CONTINUE, 82)

            ' Both the comparison and the store round the cell times 10 to an integer; the store
            ' does this through implicit conversion of the Double, so a cell of 1.25 gives 12.5,
            ' which becomes 12 in both places.
            If Sys.S_PRM_MLT_SYNC_TIME <> CInt(.Cells(83, 3).Value * 10.0) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_MLT_SYNC_TIME = .Cells(83, 3).Value * 10.0

            '--

            checkUpdateData(Sys, Sys.S_PRM_JUDGE_OUT_TIME, 84, 10)


            checkUpdateData(Sys, Sys.S_PRM_BUZZER_SELECT, 85)

            '--

            checkUpdateData(Sys, Sys.S_PRM_TOOL_ROTATION_SW_SELECT, 87)

            checkUpdateData(Sys, Sys.S_PRM_TOOL_SW_SELECT, 88)

            checkUpdateData(Sys, Sys.S_PRM_START_OFF_DELAY_TIME, 89, 10)

            checkUpdateData(Sys, Sys.S_PRM_TOOL_LIGHT, 90, 10)

            checkUpdateData(Sys, Sys.S_PRM_TRQ_RAMP_GAIN, 91)

            checkUpdateData(Sys, Sys.S_PRM_TOOL_CYCLE_COUNT_MONITOR, 92)

            checkUpdateData(Sys, Sys.S_PRM_DISPLAY_OFF_TIME, 94)
            checkUpdateData(Sys, Sys.S_PRM_POWER_OFF_TIME, 95)
            ' The display and power-off times above are stored unscaled; the battery levels are
            ' scaled by 10, so 3.5 is stored as 35.
            checkUpdateData(Sys, Sys.S_PRM_BATTERY_ALARM_LEVEL, 96, 10)
            checkUpdateData(Sys, Sys.S_PRM_BATTERY_ERROR_LEVEL, 97, 10)

            ' The previous string is saved because the field is rebuilt from empty before the
            ' comparison.
            strWIRELESS_CHANNEL = Sys.S_PRM_WIRELESS_CHANNEL
            Sys.S_PRM_WIRELESS_CHANNEL = ""
            For j = 0 To 14
                ' Each character is prepended, so row 99 ends up rightmost and row 113 leftmost;
                ' "1" in a cell writes "0", and anything else writes "1".
                Sys.S_PRM_WIRELESS_CHANNEL = IIf(Me.FpSpread_Sheet.Cells(99 + j, 3).Value.ToString = "1", "0", "1") & Sys.S_PRM_WIRELESS_CHANNEL
            Next j

            ' The leading "0" makes 16 characters; with only row 99 holding "1", the result is
            ' "0", then fourteen "1"s, then "0", that is "0111111111111110".
            Sys.S_PRM_WIRELESS_CHANNEL = "0" & Sys.S_PRM_WIRELESS_CHANNEL
            If strWIRELESS_CHANNEL <> Sys.S_PRM_WIRELESS_CHANNEL Then
                Sys.Update = 1
            End If


            checkUpdateData(Sys, Sys.S_PRM_WIRELESS_TX_POWER, 114)

            checkUpdateData(Sys, Sys.S_PRM_WIRELESS_COMM_ERROR_SELECT, 115)

        End With
        ' The project tree for PIdx is rebuilt on every call, whether or not any value changed.
        frmMdiMain.projectTreeMake(PIdx)      '   描画
    End Sub

    '---------------------------------------------------------------------------
    '   機能        :system parameter値の設定
    '
    '   返り値      :なし
    '
    '   機能説明    :
    '
    '   備考        :
    '---------------------------------------------------------------------------
    Private Sub checkUpdateData(ByRef Sys As MdlHNRHeader.STR_SYSPARA, ByRef TargetData As Integer, ByVal targetRow As Integer, Optional ByVal multiplication As Double = 1)
        ' The row's column-3 value is multiplied and rounded, Sys.Update is set when the result
        ' differs from the current value, and the result is then written back through ByRef
        ' TargetData into the field the caller passed.
        With Me.FpSpread_Sheet
            ' The rounded CInt of the product is both compared and stored. For example, 1.254
            ' × 100 = 125.4 is compared and stored as 125, and 0.125 × 100 = 12.5 is
            ' stored as 12 because CInt rounds halves to even.
            If TargetData <> CInt(.Cells(targetRow, 3).Value * multiplication) Then
                Sys.Update = 1
            End If
            TargetData = CInt(.Cells(targetRow, 3).Value * multiplication)
        End With
    End Sub
    '---------------------------------------------------------------------------
    '   機能        :system parameter値の設定
    '
    '   返り値      :なし
    '
    '   機能説明    :
    '
    '   備考        :
    '---------------------------------------------------------------------------
    Private Sub checkUpdateDataCalcAdd(ByRef Sys As MdlHNRHeader.STR_SYSPARA, ByRef TargetData As Integer, ByVal targetRow As Integer, Optional ByVal plusVal As Integer = 1)

        With Me.FpSpread_Sheet
            ' An offset is added rather than a scale applied: with the default plusVal of 1, a
            ' cell showing 0 is stored as 1, and a stored 5 matches a cell of 4. The sum is not
            ' passed through CInt before the comparison.
            If TargetData <> .Cells(targetRow, 3).Value + plusVal Then
                Sys.Update = 1
            End If
            TargetData = .Cells(targetRow, 3).Value + plusVal
        End With
    End Sub

    '---------------------------------------------------------------------------
    '   機能        : Form Closing
    '
    '   返り値      : void 
    '
    '   機能説明    :
    '
    '   備考        :終了処理
    '
    '---------------------------------------------------------------------------
    Private Sub frmSystemParameterSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim i As Integer
        ' The prompt appears only when chgMsgOn marks unsaved edits and the global close flag is
        ' off. Any answer to message 44 other than Yes cancels the close and returns before
        ' cleanup, so the open and edit flags stay set.
        If chgMsgOn And Not MdlHNRHeader.GL_CloseFlag Then                      '   閉じる操作時 or プロジェクトクローズ時は、メッセージを出さない
            If gMsgOut(44, "") <> DialogResult.Yes Then
                e.Cancel = True
                Return                                   '変更中にキャンセルされた
            End If
        End If
        ' Cleanup runs on every close that is not cancelled. It selects RadioButton3, clears the
        ' spindle's open and edit flags, passes the form to gFrmPosSize, and passes the sheet to
        ' GroupIniPut with index 1, the same index kaniDisp uses for SHEETPOS.
        Me.RadioButton3.Checked = True
        MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).frmSystemParameterSetup_Flag = False
        MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).frmSystemParameterSetup_Edit = False

        gFrmPosSize(Me, 1, 0, -1)

        GroupIniPut(MdlHNRHeader.GL_System.Project(PIdx), Me.FpSpread_Sheet, 1)
    End Sub

    ''' <summary>
    ''' For a Type 1 spindle, rows 7 and 9 stay editable and show the spindle's own span selects.
    ''' For any other type, they are locked and show spindle 0's selects, which are also copied into
    ''' this spindle's record; OK_Button_Click on another form calls this method so those rows pick
    ''' up new values.
    ''' </summary>
    Public Sub ReDraw_CH_SPAN_CH_ANGLE_SPAN()
        Dim span As Integer = 0
        Dim angleSpan As Integer = 0
        Dim sheet As FarPoint.Win.Spread.SheetView = Me.FpSpread_Sheet
        Dim sheetModelData As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sheet.Models.Data

        If MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).Type = 1 Then    'パワーフリーツール

            sheet.Cells(7, 3).Locked = False
            sheet.Cells(9, 3).Locked = False

            span = MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_SPAN_SELECT
            angleSpan = MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_ANG_SPAN_SELECT
        Else

            sheet.Cells(7, 3).Locked = True
            sheet.Cells(9, 3).Locked = True

            ' If reading or copying spindle 0's values throws, the spindle's own stored values are
            ' displayed instead.
            Try
                span = MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).SysPara.S_PRM_SPAN_SELECT
                angleSpan = MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).SysPara.S_PRM_ANG_SPAN_SELECT

                MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_SPAN_SELECT = span
                MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_ANG_SPAN_SELECT = angleSpan
            Catch ex As Exception
                span = MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_SPAN_SELECT
                angleSpan = MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_ANG_SPAN_SELECT
            End Try


        End If

        ' The values go into the same rows, 7 and 9, that sysparaGet reads for the span selects,
        ' so the next save stores what is displayed here.
        sheetModelData.SetValue(7, 3, span)
        sheetModelData.SetValue(9, 3, angleSpan)

    End Sub

    '---------------------------------------------------------------------------
    '   機能        :Viewingウィンドウ計算項目表示
    '
    '   返り値      :なし
    '
    '   機能説明    :計算項目表示
    '
    '   2006/02/27
    '   備考        :Viewingウィンドウ計算項目をグローバル変数で指定している
    '---------------------------------------------------------------------------
    Private Function kaniDisp() As Boolean
        Dim i As Integer
        Dim rg() As FarPoint.Win.Spread.RangeGroupInfo

        With Me.FpSpread_Sheet

            ' The result starts as True and stays True when the sheet has no range groups at level
            ' argument 1.
            kaniDisp = True                                             'Lockがある場合にはFalseを返す
            rg = .Rows.GetRangeGroupInfo(1)
            If rg IsNot Nothing AndAlso rg.Length > 0 Then
                ' Each of the 20 saved slots whose state is not -1 looks for the first group whose
                ' Start equals the saved start row. State 1 calls ExpandRangeGroup with True as
                ' its last argument and sets False; any other state calls it with False and sets
                ' True only if that row is locked. Exit For leaves only the inner loop, so every
                ' slot is processed and the last slot that sets a value decides the result.
                For i = 0 To 19
                    If MdlHNRHeader.GL_System.Project(PIdx).iniFile.SHEETPOS(1).StateR(i) <> -1 Then
                        For Each r As FarPoint.Win.Spread.RangeGroupInfo In rg
                            If r.Start = MdlHNRHeader.GL_System.Project(PIdx).iniFile.SHEETPOS(1).StartR(i) Then
                                If MdlHNRHeader.GL_System.Project(PIdx).iniFile.SHEETPOS(1).StateR(i) = 1 Then
                                    .ExpandRangeGroup(r, True, True)
                                    kaniDisp = False
                                    Exit For
                                Else
                                    .ExpandRangeGroup(r, True, False)
                                    If .Rows(MdlHNRHeader.GL_System.Project(PIdx).iniFile.SHEETPOS(1).StartR(i)).Locked Then
                                        kaniDisp = True
                                    End If
                                    Exit For
                                End If
                            End If
                        Next r
                    End If
                Next i
            End If

        End With
    End Function

    '---------------------------------------------------------------------------
    '   機能        :OKボタンがクリックされた
    '
    '   返り値      :なし
    '
    '   機能説明    :
    '
    '   備考        :
    '---------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sheetModelData As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim buttonSelect As Boolean

        Dim BufRow As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        With Me.FpSpread_Sheet

            sheetModelData = .Models.Data                               ' モデルデータの取得

            ' Validation runs on the data model before anything is saved; on failure, message 196
            ' is shown and nothing changes.
            If Not InputCheck(sheetModelData) Then
                gMsgOut(196, "")                                        '入力エラーなら抜ける
                Return
            End If

            ' Saving happens only after Yes to message 43; any other answer leaves the form open
            ' with its edits.
            If gMsgOut(43, "") = DialogResult.Yes Then                  'メッセージ出力
                buttonSelect = False
                ' Gear select, gear ratio and unit are compared with the stored record. The ratio
                ' is stored times 100, so it is divided back before the comparison: a stored 150
                ' equals a cell of 1.5.
                If MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_EX_GEAR_SELECT <> .Cells(3, 3).Value Then
                    buttonSelect = True
                    BufRow = 54
                End If
                If (MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_EX_GEAR_RATIO / 100) <> .Cells(4, 3).Value Then
                    buttonSelect = True
                    BufRow = 54
                End If

                'add after 2006/12/19
                If MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT <> .Cells(2, 3).Value Then
                    ' The unit check runs last, so when both the gear settings and the unit
                    ' changed, BufRow 56 replaces 54.
                    buttonSelect = True
                    BufRow = 56
                End If
                If buttonSelect = True Then
                    If gMsgOut(BufRow, "") = DialogResult.Yes Then
                        ' After confirmation, the record is saved first, so
                        ' getProgramParameterPercentValue and the reset loop below see the new
                        ' gear and unit values.
                        sysparaGet(MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara)                             'system parameter値の設定
                        getProgramParameterPercentValue(MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx))

                        ' The loop runs over spindles 0 to 9 whatever SpindleCnt is. Every other
                        ' spindle gets this unit and is flagged for update, and any open program
                        ' or multi-channel form of a spindle is closed before that spindle's data
                        ' is reset.
                        For i = 0 To 9
                            If i <> SIdx Then
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_UNIT = MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).SysPara.Update = 1
                            End If
                            If MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).frmProgramParameterSetup_Flag Then
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).frmProgramParameterSetup_W.Close()
                            End If
                            If MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).frmMultiChannelParameterSetup_Flag Then
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).frmMultiChannelParameterSetup_W.Close()
                            End If

                            ' For channels 0 to 98: ChInitData runs and ChUse is cleared. Jobs in
                            ' use are reinitialised and flagged before JobUse is cleared. A
                            ' multi-channel entry with a non-zero iChannel is flagged before it is
                            ' zeroed, and the ChUse and JobUse update flags are set.
                            For j = 0 To 98
                                ChInitData(MdlHNRHeader.GL_System.Project(PIdx).Spindle(i), j, blnPulseOnlyTool)
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).ChUse(j) = 0
                                If MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).JobUse(j) = 1 Then
                                    MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).JobPara.Job(j).Init(j)
                                    MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).JobPara.Job(j).Update = 1
                                End If

                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).JobUse(j) = 0
                                If MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).MuChPara(j).iChannel <> 0 Then
                                    MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).MuChPara(j).Update = 1
                                End If
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).MuChPara(j).iChannel = 0
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).ChUseUpdate = 1
                                MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).JobUseUpdate = 1
                            Next j
                        Next i
                        gMsgOut(55, "")
                    Else
                        ' If the user declines, the gear select and gear ratio cells are restored
                        ' from the stored record, with the ratio divided by 100. The method then
                        ' returns before saving, so chgMsgOn and the edit flag keep their values.
                        sheetModelData.SetValue(3, 3, MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_EX_GEAR_SELECT)
                        sheetModelData.SetValue(4, 3, (MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_EX_GEAR_RATIO / 100))
                        Return
                    End If
                Else
                    ' With no gear or unit change, only the sheet values are copied into the
                    ' record.
                    sysparaGet(MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).SysPara)                                 'system parameter値の設定
                End If
                ' Both save paths reach this line, so the project is flagged for update even when
                ' no parameter differed.
                MdlHNRHeader.GL_System.Project(PIdx).Update = 1

                ' chgMsgOn is cleared so the closing handler does not prompt after a successful
                ' save.
                chgMsgOn = False

                MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).frmSystemParameterSetup_Edit = False
                ' k runs from 0 through SpindleCnt inclusive. Every other spindle that is not Type
                ' 1 and has a live form redraws its span rows, taking spindle 0's values into its
                ' record and its sheet.
                For k = 0 To MdlHNRHeader.GL_System.Project(PIdx).SpindleCnt
                    If (Not k = SIdx) And (Not MdlHNRHeader.GL_System.Project(PIdx).Spindle(k).Type = 1) Then
                        If Not MdlHNRHeader.GL_System.Project(PIdx).Spindle(k).frmSystemParameterSetup_W Is Nothing AndAlso _
                            Not MdlHNRHeader.GL_System.Project(PIdx).Spindle(k).frmSystemParameterSetup_W.IsDisposed Then
                            MdlHNRHeader.GL_System.Project(PIdx).Spindle(k).frmSystemParameterSetup_W.ReDraw_CH_SPAN_CH_ANGLE_SPAN()
                        End If
                    End If
                Next
            End If
        End With

    End Sub

End Class
