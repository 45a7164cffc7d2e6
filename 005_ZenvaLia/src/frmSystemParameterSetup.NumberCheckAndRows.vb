' Validates numeric entries for system-parameter rows and defines the row numbering that
' identifies each row. checkNumCheck takes a row number from enmSPRowNum and the entered value,
' picks an inclusive range, display format and unit for that row, and returns False after a
' message box when the value falls outside the range. Rows it doesn't list, and text that doesn't
' parse as a number, are accepted. The enum holds the row numbers that callers pass in as
' rowIndex.
Partial Public Class frmSystemParameterSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True to accept and False to reject. A False result always comes with a message box
    ''' already shown, so callers only have to act on the result. The bounds iFrom and iTo are
    ''' inclusive, so for PRECAL_CHECK both 1 and 10 pass.
    ''' </summary>
    Private Function checkNumCheck(rowIndex As enmSPRowNum, data As Object) As Boolean
        Dim iFrom As Double = 0
        Dim iTo As Double = 0

        Dim fmt As String = ""
        Dim unit As String = ""

        Dim iData As Double
        ' Range checking applies only to numbers. Empty or non-numeric text returns True here, so
        ' any format checking has to happen somewhere else.
        If Double.TryParse(CStr(data), iData) = False Then
            Return True
        End If

        ' Each case sets all four locals together. Rows that share limits, such as SYSTEM_SPAN and
        ' ANGLE_SPAN at 75–125 %, or the two battery levels at 23–28, use the same settings.
        Select Case rowIndex
            ' External Gear Ratio
            Case enmSPRowNum.EXT_GEAR_RATIO
                unit = ""
                fmt = "#0.00"

                iFrom = 0.5
                iTo = 6

            ' Sys Span / Angle Span
            Case enmSPRowNum.SYSTEM_SPAN, _
                    enmSPRowNum.ANGLE_SPAN
                unit = "%"
                fmt = "##0.0"

                iFrom = 75
                iTo = 125

            ' Rvs Rorque Limit
            Case enmSPRowNum.RVS_TRQ_LIMIT
                unit = "%"
                fmt = "##0"

                iFrom = 1
                iTo = 120

            ' PreCal Check
            Case enmSPRowNum.PRECAL_CHECK
                unit = "%"
                fmt = "#0"

                iFrom = 1
                iTo = 10

            ' Safety Level
            Case enmSPRowNum.SAFETY_LEVEL
                unit = "%"
                fmt = "##0"

                iFrom = 0
                iTo = 100

            ' Safety Time
            Case enmSPRowNum.SAFETY_TIME
                unit = "sec"
                ' The format "0.000" matches the 0.001 step of this range. The bounds therefore
                ' print as "0.001 - 1.000".
                fmt = "0.000"

                iFrom = 0.001
                iTo = 1

            ' Keep Alive Time
            Case enmSPRowNum.KEEP_ALIVE_TIME
                unit = "sec"
                fmt = "##0"

                iFrom = 0
                iTo = 999

            ' Sync Time
            Case enmSPRowNum.SYNC_TIME
                unit = "sec"
                fmt = "#0.0"

                iFrom = 0
                iTo = 20

            ' Judge Output Time
            Case enmSPRowNum.JUDGE_OUT_TIME
                unit = "sec"
                fmt = "0.0"

                iFrom = 0
                iTo = 9.9

            ' S-Tg Off Delay
            Case enmSPRowNum.S_TG_OFF_DL
                unit = "sec"
                fmt = "#0.0"

                iFrom = 0
                iTo = 10

            ' Tool Light
            Case enmSPRowNum.TOOL_LIGHT
                unit = "sec"
                fmt = "#0.0"

                iFrom = 0
                iTo = 9.9

            ' Tool Cycle Monitor
            Case enmSPRowNum.TOOL_CYCLE_MONITOR
                unit = ""
                fmt = "####0"

                iFrom = 0
                iTo = 65000

            ' Display Off Time
            Case enmSPRowNum.DISPLAY_OFF_TIME
                unit = ""
                fmt = "#0"

                iFrom = 0
                iTo = 60

            ' Power Off Time
            Case enmSPRowNum.POWER_OFF_TIME
                unit = ""
                fmt = "#0"

                iFrom = 0
                iTo = 60

            ' Battery Alarm Level
            Case enmSPRowNum.BATTERY_ALARM_LEVEL
                unit = ""
                fmt = "#0.0"

                iFrom = 23
                iTo = 28

            ' Battery error Level
            Case enmSPRowNum.BATTERY_ERROR_LEVEL
                unit = ""
                fmt = "#0.0"

                iFrom = 23
                iTo = 28

            ' A row with no case here has no numeric limits and is always accepted.
            Case Else
                Return True

        End Select

        ' 入力値が通常範囲外であることの警告を行う
        ' Out of Bounds Warning
        If iFrom > data Or data > iTo Then
            ' The message is the text at lgKensaErrMsg(30) followed by the allowed range, with
            ' both bounds formatted by fmt. For example, entering 0.0005 for SAFETY_TIME shows
            ' that text followed by "0.001 - 1.000 (sec)".
            Dim msg As String = lgKensaErrMsg(30) + iFrom.ToString(fmt) + " - " + iTo.ToString(fmt)

            ' Rows with an empty unit, such as EXT_GEAR_RATIO or TOOL_CYCLE_MONITOR, show the
            ' range without a bracketed unit.
            If unit <> "" Then
                msg += " " + "(" + unit + ")"
            End If

            MsgBox(msg)
            Return False

        Else
            Return True

        End If

    End Function

    ''' <summary>
    ''' Members without an explicit value count up by one from the member before. Blank lines inside
    ''' the enum do not break that counting. The trailing comments give values only for members 0
    ''' through 18.
    ''' </summary>
    Private Enum enmSPRowNum
        SYSTEM_SETUP            ' 0
        CODE_ADDRESS            ' 1
        CHANGE_UNIT             ' 2
        EX_GEAR_SELECT          ' 3
        EXT_GEAR_RATIO          ' 4
        CAL_SPAN                ' 5
        SYSTEM_SPAN             ' 6
        CH_SPAN                 ' 7
        ANGLE_SPAN              ' 8
        CH_ANGLE_SPAN           ' 9
        CHECK_SYSTEM            ' 10
        RVS_TRQ_LIMIT           ' 11
        PRECAL_CHECK            ' 12
        SAFETY_LEVEL            ' 13
        SAFETY_TIME             ' 14
        CH_SELECT               ' 15
        ID_SELECT               ' 16
        SCANNER_SEL             ' 17
        IDENTIFIER_1            ' 18
        ''' <summary>
        ''' ID_LOCK is pinned to INT_IDPOSITION_COUNT + 18 instead of following IDENTIFIER_1.
        ''' Because of this, every member from ID_LOCK to BATTERY_ERROR_LEVEL changes value whenever
        ''' that constant changes.
        ''' </summary>
        ID_LOCK = INT_IDPOSITION_COUNT + 18
        REJECT_SELECT
        RECORD_DATA
        RECORD_SAMPLE
        START_POINT
        OVER_SETUP
        PLC_COMMUNICATION
        PLC_TYPE
        PLC_SPEED
        PLC_PARITY
        PLC_DATA_BIT
        PLC_STOP_BIT
        RS_COMMUNICATION1
        RS1_SELECT
        RS1_SPEED
        RS1_PARITY
        RS1_DATA_BIT
        RS1_STOP_BIT
        RS_COMMUNICATION2
        RS2_SELECT_DEVICE
        RS2_SPEED
        RS2_PARITY
        RS2_DATA_BIT
        RS2_STOP_BIT
        RS2_DATA_OUT
        TCPIP
        IP_ADDRESS
        SUBNET_MASK
        GATE_WAY
        KEEP_ALIVE_TIME
        FIELDBUS
        FIELDBUS_TYPE
        FIELDBUS_BYTE_ORDER
        FIELDBUS_IN_BYTE_LENGTH
        FIELDBUS_OUT_BYTE_LENGTH
        STATICTICS
        M_SPINDLE

        SYNC_TIGHTENING
        SYNC_LOOSENING
        SYNC_COUNTINUE
        SYNC_TIME

        JUDGE_OUT_TIME
        BUZZER_SELECT
        TOOL_SWITCH
        ROTATION_SW
        TOOL_SW_SEL
        S_TG_OFF_DL
        TOOL_LIGHT
        TRQ_RAMP_GAIN
        TOOL_CYCLE_MONITOR
        CORDLESS_SETTING1
        DISPLAY_OFF_TIME
        POWER_OFF_TIME
        BATTERY_ALARM_LEVEL
        BATTERY_ERROR_LEVEL

        ''' <summary>
        ''' Numbering restarts at a fixed 99 here. As a result, WIRELESS_USE_CHANNEL25 is 113,
        ''' WIRELESS_TX_POWER is 114 and WIRELESS_COMM_ERROR_SELECT is 115, whatever
        ''' INT_IDPOSITION_COUNT is. Those earlier members must stay below 99 or two members will
        ''' share a value.
        ''' </summary>
        WIRELESS_USE_CHANNEL11 = 99
        WIRELESS_USE_CHANNEL12
        WIRELESS_USE_CHANNEL13
        WIRELESS_USE_CHANNEL14
        WIRELESS_USE_CHANNEL15
        WIRELESS_USE_CHANNEL16
        WIRELESS_USE_CHANNEL17
        WIRELESS_USE_CHANNEL18
        WIRELESS_USE_CHANNEL19
        WIRELESS_USE_CHANNEL20
        WIRELESS_USE_CHANNEL21
        WIRELESS_USE_CHANNEL22
        WIRELESS_USE_CHANNEL23
        WIRELESS_USE_CHANNEL24
        WIRELESS_USE_CHANNEL25
        WIRELESS_TX_POWER
        WIRELESS_COMM_ERROR_SELECT

    End Enum


End Class
