' Keeps the system parameter sheet's column 3 in step with a stored parameter set. Each edited
' value is compared against SysParaPrev, and ChangeFontStyle is told for each sheet row whether
' the two differ. Stored values are reshaped before comparing: scaled by 10, 100 or 1000, offset
' by one, split into per-character flags, or joined into dotted addresses. This makes them match
' the units that sheetSet's numeric cell types accept. ReDrawAfterUpload rebinds SysParaPrev to
' the selected project and spindle's set and reruns the comparison.
Imports FarPoint.Win.Spread

Partial Public Class frmSystemParameterSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes True to ChangeFontStyle for each listed row whose column 3 differs from the value
    ''' derived from SysParaPrev, and False when they match. The row argument is forwarded unchanged
    ''' as the first argument of every call. Rows such as 5, 10, 16, 45, 49 to 52, 55 and 98 are
    ''' never passed here.
    ''' </summary>
    Private Sub DispChangeDataFont(ByVal row As Integer)
        With FpSpread_Sheet
            Dim i As Integer                                       ' Work
            Dim iWork As Integer                                   ' Work
        
            ' The sheet holds the code address one lower than the stored value, so a stored 1
            ' matches a cell value of 0. Row 79 uses the same offset for the multi-spindle value.
            ChangeFontStyle(row, 1, IIf(.Cells(1, 3).Value = CInt(SysParaPrev.S_PRM_CODE_ADDRESS - 1), False, True))
            ChangeFontStyle(row, 2, IIf(.Cells(2, 3).Value = SysParaPrev.S_PRM_UNIT, False, True))
            ChangeFontStyle(row, 3, IIf(.Cells(3, 3).Value = SysParaPrev.S_PRM_EX_GEAR_SELECT, False, True))
            ' The ratio is stored in hundredths: a stored 250 matches 2.5 in the cell, within the
            ' two-decimal 0 to 99.99 range sheetSet gives row 4.
            ChangeFontStyle(row, 4, IIf(.Cells(4, 3).Value = CDbl(SysParaPrev.S_PRM_EX_GEAR_RATIO / 100), False, True))
            ' Rows 6 and 8 are stored in tenths, so a stored 1234 matches 123.4, which fits their
            ' one-decimal 0 to 999.9 range.
            ChangeFontStyle(row, 6, IIf(.Cells(6, 3).Value = CDbl(SysParaPrev.S_PRM_SYSTEM_SPAN) / 10, False, True))
            ChangeFontStyle(row, 7, IIf(.Cells(7, 3).Value = SysParaPrev.S_PRM_SPAN_SELECT, False, True))
            ChangeFontStyle(row, 8, IIf(.Cells(8, 3).Value = CDbl(SysParaPrev.S_PRM_SYSTEM_ANG_SPAN / 10), False, True))
            ChangeFontStyle(row, 9, IIf(.Cells(9, 3).Value = SysParaPrev.S_PRM_ANG_SPAN_SELECT, False, True))
            ChangeFontStyle(row, 11, IIf(.Cells(11, 3).Value = SysParaPrev.S_PRM_RVS_TRQ_LIMIT, False, True))
            ChangeFontStyle(row, 12, IIf(.Cells(12, 3).Value = SysParaPrev.S_PRM_PRCAL_CHECK, False, True))
            ChangeFontStyle(row, 13, IIf(.Cells(13, 3).Value = SysParaPrev.S_PRM_SAFETY_LEVEL, False, True))
            ' The safety time is stored in thousandths: a stored 1500 matches 1.5, matching the
            ' three decimal places of row 14.
            ChangeFontStyle(row, 14, IIf(.Cells(14, 3).Value = CDbl(SysParaPrev.S_PRM_SAFETY_TIME) / 1000, False, True))
            ChangeFontStyle(row, 15, IIf(.Cells(15, 3).Value = SysParaPrev.S_PRM_CH_CONT_SELECT, False, True))
            ChangeFontStyle(row, 17, IIf(.Cells(17, 3).Value = SysParaPrev.S_PRM_ID_SELECT, False, True))
            ' S_PRM_ID_POSITION is read left to right, one character for each of rows 18 to 42. It
            ' must hold at least 25 digit characters, or Substring or CInt throws. Each flag is
            ' inverted: "0" expects a cell value of 1 and any other digit expects 0. For example,
            ' a string starting "10" expects row 18 = 0 and row 19 = 1.
            For i = 0 To 24
                iWork = CInt(SysParaPrev.S_PRM_ID_POSITION.Substring(i, 1))
                ChangeFontStyle(row, 18 + i, IIf(.Cells(18 + i, 3).Value = IIf(iWork = 0, 1, 0), False, True))
            Next
            ChangeFontStyle(row, 43, IIf(.Cells(43, 3).Value = SysParaPrev.S_PRM_ID_LOCK, False, True))
            ChangeFontStyle(row, 44, IIf(.Cells(44, 3).Value = SysParaPrev.S_PRM_COUNTER, False, True))
            ChangeFontStyle(row, 46, IIf(.Cells(46, 3).Value = SysParaPrev.S_PRM_TRC_SAMPLE, False, True))
            ChangeFontStyle(row, 47, IIf(.Cells(47, 3).Value = SysParaPrev.S_PRM_TRC_START_POINT, False, True))
            ChangeFontStyle(row, 48, IIf(.Cells(48, 3).Value = SysParaPrev.S_PRM_TRC_OVER, False, True))
            ChangeFontStyle(row, 53, IIf(.Cells(53, 3).Value = SysParaPrev.S_PRM_PLC_DATA_LENGTH, False, True))
            ChangeFontStyle(row, 54, IIf(.Cells(54, 3).Value = SysParaPrev.S_PRM_PLC_STOP_BIT, False, True))
            ChangeFontStyle(row, 56, IIf(.Cells(56, 3).Value = SysParaPrev.S_PRM_PC2_SELECT, False, True))
            ChangeFontStyle(row, 57, IIf(.Cells(57, 3).Value = SysParaPrev.S_PRM_PC2_BOARDRATE, False, True))
            ChangeFontStyle(row, 58, IIf(.Cells(58, 3).Value = SysParaPrev.S_PRM_PC2_PARITY, False, True))
            ChangeFontStyle(row, 59, IIf(.Cells(59, 3).Value = SysParaPrev.S_PRM_PC2_DATA_LENGTH, False, True))
            ChangeFontStyle(row, 60, IIf(.Cells(60, 3).Value = SysParaPrev.S_PRM_PC2_STOP_BIT, False, True))
            ChangeFontStyle(row, 62, IIf(.Cells(62, 3).Value = SysParaPrev.S_PRM_PC1_SELECT, False, True))
            ChangeFontStyle(row, 63, IIf(.Cells(63, 3).Value = SysParaPrev.S_PRM_PC1_BOARDRATE, False, True))
            ChangeFontStyle(row, 64, IIf(.Cells(64, 3).Value = SysParaPrev.S_PRM_PC1_PARITY, False, True))
            ChangeFontStyle(row, 65, IIf(.Cells(65, 3).Value = SysParaPrev.S_PRM_PC1_DATA_LENGTH, False, True))
            ChangeFontStyle(row, 66, IIf(.Cells(66, 3).Value = SysParaPrev.S_PRM_PC1_STOP_BIT, False, True))
            ChangeFontStyle(row, 67, IIf(.Cells(67, 3).Value = SysParaPrev.S_PRM_PC1_DATA_OUT, False, True))
            ChangeFontStyle(row, 69, IIf(.Cells(69, 3).Text = SysParaPrev.S_PRM_TCPIP_IP_ADDRESS0.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_IP_ADDRESS1.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_IP_ADDRESS2.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_IP_ADDRESS3.ToString(), False, True))
            ChangeFontStyle(row, 70, IIf(.Cells(70, 3).Text = SysParaPrev.S_PRM_TCPIP_SUB_NET_MASK0.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_SUB_NET_MASK1.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_SUB_NET_MASK2.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_SUB_NET_MASK3.ToString(), False, True))
            ChangeFontStyle(row, 71, IIf(.Cells(71, 3).Text = SysParaPrev.S_PRM_TCPIP_GATEWAY0.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_GATEWAY1.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_GATEWAY2.ToString() & "." & _
                                         SysParaPrev.S_PRM_TCPIP_GATEWAY3.ToString(), False, True))
            ChangeFontStyle(row, 72, IIf(.Cells(72, 3).Value = SysParaPrev.S_PRM_TCPIP_ALIVE_TIME, False, True))
            ChangeFontStyle(row, 74, IIf(.Cells(74, 3).Value = SysParaPrev.S_PRM_FIELD_TYPE, False, True))
            ChangeFontStyle(row, 75, IIf(.Cells(75, 3).Value = SysParaPrev.S_PRM_FIELD_BYTE_ORDER, False, True))
            ChangeFontStyle(row, 76, IIf(.Cells(76, 3).Value = SysParaPrev.S_PRM_FIELD_IN_BYTE_LENGTH, False, True))
            ChangeFontStyle(row, 77, IIf(.Cells(77, 3).Value = SysParaPrev.S_PRM_FIELD_OUT_BYTE_LENGTH, False, True))
            ChangeFontStyle(row, 78, IIf(.Cells(78, 3).Value = SysParaPrev.S_PRM_STATICTICS, False, True))
            ChangeFontStyle(row, 79, IIf(.Cells(79, 3).Value = CInt(SysParaPrev.S_PRM_MULTISPINDLE - 1), False, True))
            ChangeFontStyle(row, 80, IIf(.Cells(80, 3).Value = SysParaPrev.S_PRM_MLT_SYNC_TIGHTENING, False, True))
            ChangeFontStyle(row, 81, IIf(.Cells(81, 3).Value = SysParaPrev.S_PRM_MLT_SYNC_LOOSENING, False, True))
            ChangeFontStyle(row, 82, IIf(.Cells(82, 3).Value = SysParaPrev.S_PRM_MLT_SYNC_CONTINUE, False, True))
            ' The sync and judge times are stored in tenths, so a stored 15 matches 1.5 in rows 83
            ' and 84.
            ChangeFontStyle(row, 83, IIf(.Cells(83, 3).Value = CDbl(SysParaPrev.S_PRM_MLT_SYNC_TIME) / 10, False, True))
            ChangeFontStyle(row, 84, IIf(.Cells(84, 3).Value = CDbl(SysParaPrev.S_PRM_JUDGE_OUT_TIME) / 10, False, True))
            ChangeFontStyle(row, 85, IIf(.Cells(85, 3).Value = SysParaPrev.S_PRM_BUZZER_SELECT, False, True))
            ChangeFontStyle(row, 87, IIf(.Cells(87, 3).Value = SysParaPrev.S_PRM_TOOL_ROTATION_SW_SELECT, False, True))
            ChangeFontStyle(row, 88, IIf(.Cells(88, 3).Value = SysParaPrev.S_PRM_TOOL_SW_SELECT, False, True))
            ' The start-off delay and tool light are also tenths, fitting the one-decimal 0 to
            ' 99.9 range of rows 89 and 90.
            ChangeFontStyle(row, 89, IIf(.Cells(89, 3).Value = CDbl(SysParaPrev.S_PRM_START_OFF_DELAY_TIME) / 10, False, True))
            ChangeFontStyle(row, 90, IIf(.Cells(90, 3).Value = CDbl(SysParaPrev.S_PRM_TOOL_LIGHT) / 10, False, True))
            ChangeFontStyle(row, 91, IIf(.Cells(91, 3).Value = SysParaPrev.S_PRM_TRQ_RAMP_GAIN, False, True))
            ChangeFontStyle(row, 92, IIf(.Cells(92, 3).Value = SysParaPrev.S_PRM_TOOL_CYCLE_COUNT_MONITOR, False, True))
            ChangeFontStyle(row, 94, IIf(.Cells(94, 3).Value = SysParaPrev.S_PRM_DISPLAY_OFF_TIME, False, True))
            ChangeFontStyle(row, 95, IIf(.Cells(95, 3).Value = SysParaPrev.S_PRM_POWER_OFF_TIME, False, True))
            ' The battery levels are stored in tenths, so a stored 125 matches 12.5 in rows 96 and
            ' 97.
            ChangeFontStyle(row, 96, IIf(.Cells(96, 3).Value = CDbl(SysParaPrev.S_PRM_BATTERY_ALARM_LEVEL / 10), False, True))
            ChangeFontStyle(row, 97, IIf(.Cells(97, 3).Value = CDbl(SysParaPrev.S_PRM_BATTERY_ERROR_LEVEL / 10), False, True))
            ' S_PRM_WIRELESS_CHANNEL is read from its last character backwards: i = 0 takes the
            ' final character for row 99, and i = 14 takes the fifteenth from the end for row 113.
            ' The string therefore needs at least 15 digits. Each character is inverted as for the
            ' ID positions, so "0" expects 1 in the cell.
            For i = 0 To 14
                iWork = CInt(SysParaPrev.S_PRM_WIRELESS_CHANNEL.Substring(SysParaPrev.S_PRM_WIRELESS_CHANNEL.Length - 1 - i, 1))
                ChangeFontStyle(row, 99 + i, IIf(.Cells(99 + i, 3).Value = IIf(iWork = 0, 1, 0), False, True))
            Next
            ChangeFontStyle(row, 114, IIf(.Cells(114, 3).Value = SysParaPrev.S_PRM_WIRELESS_TX_POWER, False, True))
            ChangeFontStyle(row, 115, IIf(.Cells(115, 3).Value = SysParaPrev.S_PRM_WIRELESS_COMM_ERROR_SELECT, False, True))

        End With
    End Sub

    ''' <summary>
    ''' Calls Init on the current SysParaPrev object before rebinding the field to the SysParaPrev
    ''' of the project and spindle chosen by PIdx and SIdx. It then calls DispChangeDataFont with
    ''' row -1, so ChangeFontStyle runs again for every listed row against that set.
    ''' </summary>
    Public Sub ReDrawAfterUpload()
        SysParaPrev.Init()
        SysParaPrev = GL_System.Project(PIdx).Spindle(SIdx).SysParaPrev
        DispChangeDataFont(-1)
    End Sub

    ''' <summary>
    ''' Gives column 3 of the given row its own new NumberCellType, so limits set for one row never
    ''' carry over to another. strFormat goes to FractionCustomFormat and iDecimal to DecimalPlaces,
    ''' while dblMinVal and dblMaxVal bound the number the cell accepts.
    ''' </summary>
    Private Sub setSpreadSettings(ByVal row As Integer, ByVal strFormat As String, _
                                  ByVal dblMinVal As Double, ByVal dblMaxVal As Double, _
                                  ByVal iDecimal As Integer)
        Dim objCellType As New FarPoint.Win.Spread.CellType.NumberCellType()
        
        With objCellType
            .MinimumValue = dblMinVal
            .MaximumValue = dblMaxVal
            .FractionCustomFormat = strFormat
            .DecimalPlaces = iDecimal
        End With

        FpSpread_Sheet.Cells(row, 3).CellType = objCellType

    End Sub

    ''' <summary>
    ''' Applies numeric limits only to rows that hold plain numbers, with decimal places that match
    ''' the scaling in DispChangeDataFont. For example, row 14 allows 0 to 9.999 for a time stored
    ''' in thousandths. Rows not listed here keep whatever cell type they already have.
    ''' </summary>
    Private Sub sheetSet()
        setSpreadSettings(4, "#0.00", 0, 99.99, 2)
        setSpreadSettings(6, "##0.0", 0, 999.9, 1)
        setSpreadSettings(8, "##0.0", 0, 999.9, 1)
        setSpreadSettings(11, "##0", 0, 999, 0)
        setSpreadSettings(12, "#0", 0, 99, 0)
        setSpreadSettings(13, "##0", 0, 999, 0)
        setSpreadSettings(14, "0.000", 0, 9.999, 3)
        setSpreadSettings(72, "##0", 0, 999, 0)
        setSpreadSettings(83, "#0.0", 0, 99.9, 1)
        setSpreadSettings(84, "0.0", 0, 9.9, 1)
        setSpreadSettings(89, "#0.0", 0, 99.9, 1)
        setSpreadSettings(90, "#0.0", 0, 99.9, 1)
        ' The cycle count monitor is compared unscaled, so whole numbers up to 99999 are accepted.
        setSpreadSettings(92, "####0", 0, 99999, 0)
        setSpreadSettings(94, "#0", 0, 99, 0)
        setSpreadSettings(95, "#0", 0, 99, 0)
        ' The battery rows show one decimal for tenth-based values, with an upper limit of 99.
        setSpreadSettings(96, "#0.0", 0, 99, 1)
        setSpreadSettings(97, "#0.0", 0, 99, 1)
    End Sub

End Class
