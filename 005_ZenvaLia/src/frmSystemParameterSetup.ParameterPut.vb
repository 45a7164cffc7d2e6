' Copies each field of a system parameter structure into column 3 of the form's spread sheet,
' converting some stored integers into display units and rebuilding address strings. Several
' values are scaled: tenths, hundredths and thousandths are divided down, and two indexes are
' shifted by one. Digit strings are spread across consecutive rows with their values inverted. The
' value column is then repainted white. When verify mode is on for the current spindle, rows named
' in matching verify records are painted yellow.
Partial Public Class frmSystemParameterSetup
    Inherits System.Windows.Forms.Form

    '2014.06.24 Add S
    '2014.06.24 Add E


#Region "System parameter input"
    Private Sub sysparaPut(ByRef Sys As MdlHNRHeader.STR_SYSPARA)
        'System parameter

        Dim Right As Integer

        With FpSpread_Sheet
            With FpSpread_Sheet.Models.Data

                ' The stored code address is shown one lower, so a stored 1 appears as 0.
                .SetValue(1, 3, Sys.S_PRM_CODE_ADDRESS - 1)
                .SetValue(2, 3, Sys.S_PRM_UNIT)
                .SetValue(3, 3, Sys.S_PRM_EX_GEAR_SELECT)
                ' The gear ratio is stored in hundredths, so a stored 250 is shown as 2.5.
                .SetValue(4, 3, Sys.S_PRM_EX_GEAR_RATIO / 100)
                ' Unless checkType4ByMyFrm is set, the gear ratio cell's existing number editor is
                ' capped at 3. The cell must already hold a NumberCellType, or the implicit cast
                ' fails at run time.
                If Not checkType4ByMyFrm Then
                    With FpSpread_Sheet
                        Dim caMaxValue As FarPoint.Win.Spread.CellType.NumberCellType = .Cells(4, 3).CellType
                        caMaxValue.MaximumValue = 3
                        .Cells(4, 3).Editor = caMaxValue
                    End With
                End If

                ' Spans are stored in tenths, so 125 is shown as 12.5.
                .SetValue(6, 3, Sys.S_PRM_SYSTEM_SPAN / 10)
                .SetValue(7, 3, Sys.S_PRM_SPAN_SELECT)
                .SetValue(8, 3, Sys.S_PRM_SYSTEM_ANG_SPAN / 10)
                .SetValue(9, 3, Sys.S_PRM_ANG_SPAN_SELECT)

                .SetValue(11, 3, Sys.S_PRM_RVS_TRQ_LIMIT)
                .SetValue(12, 3, Sys.S_PRM_PRCAL_CHECK)

                .SetValue(13, 3, Sys.S_PRM_SAFETY_LEVEL)
                ' Safety time is stored in thousandths, so 1500 is shown as 1.5.
                .SetValue(14, 3, Sys.S_PRM_SAFETY_TIME / 1000)

                .SetValue(15, 3, Sys.S_PRM_CH_CONT_SELECT)

                .SetValue(17, 3, Sys.S_PRM_ID_SELECT)

                ' S_PRM_ID_POSITION needs at least 25 digit characters, or Substring or CInt
                ' throws. Character n fills row 18+n with an inverted value: "0" shows 1 and any
                ' other digit shows 0.
                For cnt As Integer = 0 To 24
                    Dim chk = CInt(Sys.S_PRM_ID_POSITION.Substring(cnt, 1))
                    .SetValue(18 + cnt, 3, IIf(chk = 0, 1, 0))
                Next
                .SetValue(43, 3, Sys.S_PRM_ID_LOCK)
                .SetValue(44, 3, Sys.S_PRM_COUNTER)

                .SetValue(46, 3, Sys.S_PRM_TRC_SAMPLE)
                .SetValue(47, 3, Sys.S_PRM_TRC_START_POINT)
                .SetValue(48, 3, Sys.S_PRM_TRC_OVER)

                .SetValue(53, 3, Sys.S_PRM_PLC_DATA_LENGTH)
                .SetValue(54, 3, Sys.S_PRM_PLC_STOP_BIT)

                .SetValue(56, 3, Sys.S_PRM_PC2_SELECT)
                .SetValue(57, 3, Sys.S_PRM_PC2_BOARDRATE)
                .SetValue(58, 3, Sys.S_PRM_PC2_PARITY)
                .SetValue(59, 3, Sys.S_PRM_PC2_DATA_LENGTH)
                .SetValue(60, 3, Sys.S_PRM_PC2_STOP_BIT)

                .SetValue(62, 3, Sys.S_PRM_PC1_SELECT)
                .SetValue(63, 3, Sys.S_PRM_PC1_BOARDRATE)
                .SetValue(64, 3, Sys.S_PRM_PC1_PARITY)
                .SetValue(65, 3, Sys.S_PRM_PC1_DATA_LENGTH)
                .SetValue(66, 3, Sys.S_PRM_PC1_STOP_BIT)
                .SetValue(67, 3, Sys.S_PRM_PC1_DATA_OUT)

                .SetValue(69, 3, Sys.S_PRM_TCPIP_IP_ADDRESS0.ToString & "." & Sys.S_PRM_TCPIP_IP_ADDRESS1.ToString & "." & Sys.S_PRM_TCPIP_IP_ADDRESS2.ToString & "." & Sys.S_PRM_TCPIP_IP_ADDRESS3.ToString)
                .SetValue(70, 3, Sys.S_PRM_TCPIP_SUB_NET_MASK0.ToString & "." & Sys.S_PRM_TCPIP_SUB_NET_MASK1.ToString & "." & Sys.S_PRM_TCPIP_SUB_NET_MASK2.ToString & "." & Sys.S_PRM_TCPIP_SUB_NET_MASK3.ToString)
                .SetValue(71, 3, Sys.S_PRM_TCPIP_GATEWAY0.ToString & "." & Sys.S_PRM_TCPIP_GATEWAY1.ToString & "." & Sys.S_PRM_TCPIP_GATEWAY2.ToString & "." & Sys.S_PRM_TCPIP_GATEWAY3.ToString)
                .SetValue(72, 3, Sys.S_PRM_TCPIP_ALIVE_TIME)

                .SetValue(74, 3, Sys.S_PRM_FIELD_TYPE)
                .SetValue(75, 3, Sys.S_PRM_FIELD_BYTE_ORDER)
                .SetValue(76, 3, Sys.S_PRM_FIELD_IN_BYTE_LENGTH)
                .SetValue(77, 3, Sys.S_PRM_FIELD_OUT_BYTE_LENGTH)

                .SetValue(78, 3, Sys.S_PRM_STATICTICS)

                'Multi Sync
                .SetValue(79, 3, Sys.S_PRM_MULTISPINDLE - 1)
                .SetValue(80, 3, Sys.S_PRM_MLT_SYNC_TIGHTENING)
                .SetValue(81, 3, Sys.S_PRM_MLT_SYNC_LOOSENING)
                .SetValue(82, 3, Sys.S_PRM_MLT_SYNC_CONTINUE)
                ' Sync and judge times are stored in tenths.
                .SetValue(83, 3, Sys.S_PRM_MLT_SYNC_TIME / 10)
                .SetValue(84, 3, Sys.S_PRM_JUDGE_OUT_TIME / 10)

                .SetValue(85, 3, Sys.S_PRM_BUZZER_SELECT)

                .SetValue(87, 3, Sys.S_PRM_TOOL_ROTATION_SW_SELECT)
                .SetValue(88, 3, Sys.S_PRM_TOOL_SW_SELECT)
                .SetValue(89, 3, Sys.S_PRM_START_OFF_DELAY_TIME / 10)
                .SetValue(90, 3, Sys.S_PRM_TOOL_LIGHT / 10)
                .SetValue(91, 3, Sys.S_PRM_TRQ_RAMP_GAIN)
                .SetValue(92, 3, Sys.S_PRM_TOOL_CYCLE_COUNT_MONITOR)


                .SetValue(94, 3, Sys.S_PRM_DISPLAY_OFF_TIME)
                .SetValue(95, 3, Sys.S_PRM_POWER_OFF_TIME)
                ' Battery levels are stored in tenths.
                .SetValue(96, 3, Sys.S_PRM_BATTERY_ALARM_LEVEL / 10)
                .SetValue(97, 3, Sys.S_PRM_BATTERY_ERROR_LEVEL / 10)

                ' The wireless channel string is read from its last character backwards. cnt 0
                ' uses the last character for row 99, and cnt 14 uses the fifteenth from the end
                ' for row 113. A "1" shows the string "0" and anything else shows "1". The string
                ' must hold at least 15 characters.
                For cnt As Integer = 0 To 14

                    .SetValue(99 + cnt, 3, IIf(Sys.S_PRM_WIRELESS_CHANNEL.Substring(Sys.S_PRM_WIRELESS_CHANNEL.Length - 1 - cnt, 1) = "1", "0", "1"))
                Next
                .SetValue(114, 3, Sys.S_PRM_WIRELESS_TX_POWER)
                .SetValue(115, 3, Sys.S_PRM_WIRELESS_COMM_ERROR_SELECT)
            End With
            ' Every cell from column 3 onward is reset to white first, which clears old yellow
            ' marks. The verify pass below must run after this, or its highlights would be wiped.
            .Cells(0, 3, .Rows.Count - 1, .Columns.Count - 1).BackColor = Color.White

            If GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag Then
                If gVerifycnt(PIdx) > 0 Then

                    Dim db As ModelDataBase
                    Dim Datas As DataSet
                    db = ModelDataBase.GetInstance()

                    ' The kind name for verify kind "2" is looked up in the current language. It
                    ' falls back to "System Parameter" when the query returns no rows.
                    Datas = db.selectVerifyData("Kind", "2", gLang)

                    Dim KindName As String
                    KindName = "System Parameter"
                    If Datas.Tables(0).Rows.Count > 0 Then
                        KindName = Datas.Tables(0).Rows(0).Item(0)
                    End If

                    For i As Integer = 0 To gVerifycnt(PIdx) - 1
                        ' Record kinds are compared after trimming. A record must also match the
                        ' spindle, where SIdx + 1 is compared as text, so spindle index 0 matches
                        ' Spd "1".
                        If Trim(gVerify(PIdx).gVerifyDt(i).Kind) = KindName Then
                            '2015.05.14 Add S
                            '입력값이 선택된 스픈들의 값인경우에만
                            If gVerify(PIdx).gVerifyDt(i).Spd = (SIdx + 1).ToString Then
                                '2015.05.14 Add E

                                Right = CInt(Val(gVerify(PIdx).gVerifyDt(i).Row))
                                ' The record's Row text is parsed with Val, so "12" marks row 12.
                                ' Non-numeric text gives 0 and marks row 0.
                                .Cells(Right, 3).BackColor = Color.Yellow
                            End If
                        End If
                    Next

                End If
            End If
        End With
    End Sub

#End Region
End Class
