' Runs the manual I/O monitor form's Start and End buttons, its tab guard and its test-mode radio
' buttons, and turns raw register values into display text. Start asks for confirmation, opens the
' project port, builds the register accessor objects, calls swEnable with layout suspended on all
' six sheets, and enables Timer1. timerFlag is set by Start and cleared by End, and while it is
' set no tab change is allowed. The fieldbus helpers look up names in the typInpBit/typInpData and
' typOutBit/typOutData tables and style sheet cells by data type. The value formatters follow the
' binary, decimal, hex and ASCII radio buttons, and the VIN section redraws a 50-row ring buffer
' with the newest entry first.
Option Strict Off
Option Explicit On

Imports Hnr2K

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class frmIOManualOutput
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts monitoring. It confirms with the user, syncs the byte-order radios, opens the port,
    ''' creates the accessors on spindle 0's handle, resets the polling state, and finally enables
    ''' Timer1. Any exception stops the timer, clears the running flags, disables Start and shows
    ''' message 80.
    ''' </summary>
    Private Sub ButtonSt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSt.Click
        Dim swCheck As Integer

        Try

            ' A confirmation is needed only when RadioButtonOK is checked. On tabs 0 and 3 it is
            ' always asked. On tab 1 it is asked only when VFlag is 1. Any answer other than Yes
            ' leaves the handler before any state changes.
            If TabControlIO.SelectedIndex = 0 Then
                If RadioButtonOK.Checked = True Then
                    If gMsgOut(15, "") <> vbYes Then
                        Exit Sub
                    End If
                End If
            ElseIf TabControlIO.SelectedIndex = 1 Then
                If RadioButtonOK.Checked = True Then
                    If VFlag = 1 Then
                        If gMsgOut(15, "") <> vbYes Then
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf TabControlIO.SelectedIndex = 3 Then
                If RadioButtonOK.Checked = True Then
                    If gMsgOut(15, "") <> vbYes Then
                        Exit Sub
                    End If
                End If
            End If

            ' On tabs 3 and 4 the input and output byte-order radios are set from the spindle's
            ' system parameter. A value of 1 selects big endian for both, and any other value
            ' selects little endian.
            If TabControlIO.SelectedIndex = 3 OrElse TabControlIO.SelectedIndex = 4 Then
                If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER = 1 Then
                    RadioButtonBigEndianIN.Checked = True
                    RadioButtonBigEndianOUT.Checked = True
                Else
                    RadioButtonLittleEndianIN.Checked = True
                    RadioButtonLittleEndianOUT.Checked = True
                End If
            End If

            moniStsDisp((1))

            ' End is disabled and DoEvents is called so the status change repaints before the port
            ' open blocks the UI thread. End is enabled again on both the success and the failure
            ' path.
            ButtonEn.Enabled = False
            Windows.Forms.Application.DoEvents()

            ' When the port does not open, only the status display is reset to 0. No accessors are
            ' built and the timer stays off.
            If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then

                hnrVIO = New mbVirtualIO(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                hnrIO = New mbInOut(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                hnrFieldbus = New mbFieldBus(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                hnrSysPara = New mbSysParam(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

                ' The remote I/O mount string is read from the device only once, on tab 0, while
                ' the cached value is still empty. It is stored with NUL padding trimmed, so later
                ' Starts reuse the cache and skip the read.
                If TabControlIO.SelectedIndex = 0 AndAlso GL_System.Project(PIdx).Spindle(SIdx).SysInfo.strRemoteIOMount = "" Then
                    sysInfo = New Hnr2K.mbSysInfo(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                    sysInfo.ReadSysInfoRemoteIOMount(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    GL_System.Project(PIdx).Spindle(SIdx).SysInfo.strRemoteIOMount = sysInfo.Item.RemoteIOMount.Trim(ControlChars.NullChar)

                    setRemoteIOBackColor()
                End If
                ' These reset the read modes and thread counters so each run starts from a known
                ' state. Setting timerFlag also makes TabControlIO_Selecting cancel tab switches
                ' until End clears it.
                nVINReadMode = 0
                nFieldbusInMode = 0
                nFieldbusOutMode = 0
                ThreadFinal = 0
                startOn = True
                timerFlag = True

                'v25.16
                swCheck = 0
                ' swCheck is 0 when RadioButtonOK is checked and 1 otherwise. This is the same
                ' mapping RadioButtonOK_CheckedChanged uses for svSw.
                If RadioButtonOK.Checked = True Then
                    swCheck = 0
                Else
                    swCheck = 1
                End If

                'v25.20
                FpSpread_CtlIN.FpSpread.SuspendLayout()
                ' Layout is suspended on all six sheets so that swEnable's changes do not trigger
                ' a relayout each time. Each sheet is resumed with a forced layout right after.
                FpSpread_CtlOUT.FpSpread.SuspendLayout()
                FpSpread_VirtualIN.FpSpread.SuspendLayout()
                FpSpread_VirtualOUT.FpSpread.SuspendLayout()
                FpSpread_FieldbusIN.FpSpread.SuspendLayout()
                FpSpread_FieldbusOUT.FpSpread.SuspendLayout()

                swEnable(swCheck)

                'v25.20
                FpSpread_CtlIN.FpSpread.ResumeLayout(True)
                FpSpread_CtlOUT.FpSpread.ResumeLayout(True)
                FpSpread_VirtualIN.FpSpread.ResumeLayout(True)
                FpSpread_VirtualOUT.FpSpread.ResumeLayout(True)
                FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
                FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)

                ' In thread mode, both the thread interval and the thread count start at
                ' MAX_VIN_CNT, and the timer ticks every 10 ms. Otherwise Timer1 keeps whatever
                ' interval it already had.
                If GL_ThreadSw = 1 Then
                    ThreadInterval = MAX_VIN_CNT
                    ThreadCount = MAX_VIN_CNT
                    Timer1.Interval = 10
                    ThreadReq = 0
                    ThreadTimerMode = 0
                End If

                Timer1.Enabled = True
            Else
                moniStsDisp((0))
            End If

            ButtonEn.Enabled = True
            Windows.Forms.Application.DoEvents()

        Catch ex As Exception

            ' On any exception the flags and the timer are cleared so no ticks keep polling. Start
            ' is disabled, which is the state ButtonEn_Click checks before it resets the sheets.
            startOn = False
            timerFlag = False
            Timer1.Enabled = False
            moniStsDisp((0))
            ButtonSt.Enabled = False
            gMsgOut(80, "")

        End Try
    End Sub


    ''' <summary>
    ''' Stops monitoring by clearing timerFlag, which also lets tabs be switched again. The End
    ''' button is disabled and the sheets are reset through swEnable(0) only when Start is already
    ''' disabled.
    ''' </summary>
    Private Sub ButtonEn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEn.Click
        Dim swCheck As Integer

        timerFlag = False
        If ButtonSt.Enabled = False Then
            ButtonEn.Enabled = False

            'v25.20
            FpSpread_CtlIN.FpSpread.SuspendLayout()
            ' The same suspend, swEnable and resume sequence as in ButtonSt_Click, but always with
            ' 0.
            FpSpread_CtlOUT.FpSpread.SuspendLayout()
            FpSpread_VirtualIN.FpSpread.SuspendLayout()
            FpSpread_VirtualOUT.FpSpread.SuspendLayout()
            FpSpread_FieldbusIN.FpSpread.SuspendLayout()
            FpSpread_FieldbusOUT.FpSpread.SuspendLayout()

            swCheck = 0
            swEnable((swCheck))

            'v25.20
            FpSpread_CtlIN.FpSpread.ResumeLayout(True)
            FpSpread_CtlOUT.FpSpread.ResumeLayout(True)
            FpSpread_VirtualIN.FpSpread.ResumeLayout(True)
            FpSpread_VirtualOUT.FpSpread.ResumeLayout(True)
            FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
            FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)

        End If
    End Sub


#Region "TabControlIO"

    Private Sub TabControlIO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlIO.SelectedIndexChanged
        ' Stores the new tab index for use elsewhere and refreshes the test-mode display with mode
        ' 0.
        nTabSelectedIndex = TabControlIO.SelectedIndex
        testModeDisp(0)
    End Sub

    Private Sub TabControlIO_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControlIO.Selecting
        ' Tab changes are refused while monitoring runs. They are also refused when the spindle
        ' type is not 1 and the control's SelectedIndex is 2. That test reads the control's
        ' SelectedIndex, not the event's target index.
        If timerFlag = True Then
            e.Cancel = True
        ElseIf GL_System.Project(PIdx).Spindle(SIdx).Type <> 1 And _
               TabControlIO.SelectedIndex = 2 Then
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "型名変更"

    ''' <summary>
    ''' Handles both RadioButtonOK and RadioButtonNG, so one toggle usually raises this event twice,
    ''' once for the button that unchecks and once for the one that checks. The Tag is read through
    ''' late binding, which Option Strict Off allows. Tags 0 and 1 act, and tags 2 and 3 do nothing.
    ''' </summary>
    Private Sub RadioButtonOK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonNG.CheckedChanged, RadioButtonOK.CheckedChanged

        Select Case sender.tag
            Case 0, 1

                ' svSw is 0 for OK and 1 otherwise. It drives both testModeDisp and swEnable, so
                ' the display and the cell switches stay in step.
                If RadioButtonOK.Checked = True Then
                    svSw = 0
                    testModeDisp((svSw))
                Else
                    svSw = 1
                    testModeDisp((svSw))
                End If

                ' Stops before the sheet work when the CtlOUT sheet has no spread control yet.
                ' Only that one sheet is tested before all six are used.
                If FpSpread_CtlOUT.FpSpread Is Nothing Then Exit Sub

                'v25.20
                FpSpread_CtlIN.FpSpread.SuspendLayout()
                FpSpread_CtlOUT.FpSpread.SuspendLayout()
                FpSpread_VirtualIN.FpSpread.SuspendLayout()
                FpSpread_VirtualOUT.FpSpread.SuspendLayout()
                FpSpread_FieldbusIN.FpSpread.SuspendLayout()
                FpSpread_FieldbusOUT.FpSpread.SuspendLayout()

                swEnable((svSw))

                'v25.20
                FpSpread_CtlIN.FpSpread.ResumeLayout(True)
                FpSpread_CtlOUT.FpSpread.ResumeLayout(True)
                FpSpread_VirtualIN.FpSpread.ResumeLayout(True)
                FpSpread_VirtualOUT.FpSpread.ResumeLayout(True)
                FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
                FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)
            Case 2, 3
        End Select

    End Sub

#End Region

#Region "データフォーマット表示"

    ''' <summary>
    ''' Formats a value for a cell according to the radio buttons of the input side (flag 0) or the
    ''' output side (any other flag). Data type 0 is always plain decimal. Types 1 and 4 use 8 bits,
    ''' type 2 uses 16 bits and type 3 uses 32 bits. When no format radio is checked, or the type is
    ''' not 0 to 4, the result is an empty string.
    ''' </summary>
    Private Function ChangeSelectDataFormatValue(ByVal lngValue As Long, ByVal intDataType As Integer, ByVal intInOutFlag As Integer) As String
        Dim strTempValue As String = ""
        Dim strWorkValue As String
        Dim strWorkValue2 As String

        '入力データ
        If intInOutFlag = 0 Then
            If RadioButtonIn2.Checked = True Then
                If intDataType = 0 Then
                    strTempValue = lngValue.ToString

                ElseIf intDataType = 1 Or intDataType = 4 Then  'v23.04
                    ' Binary is left-padded and then cut to the last 8 digits, shown as two
                    ' nibbles. For example, 5 gives "00000101" and then "0000 0101". A negative
                    ' long yields the 64-bit two's complement string, so only its low 8 bits
                    ' remain.
                    strWorkValue = "00000000" & System.Convert.ToString(lngValue, 2)
                    strWorkValue = strWorkValue.Substring(strWorkValue.Length - 8, 8)
                    strTempValue = strWorkValue.Substring(0, 4) & " " & strWorkValue.Substring(4, 4)

                ElseIf intDataType = 2 Then
                    ' Shows 16 bits as two byte groups joined by " - ". For example, 4660 gives
                    ' "0001 0010 - 0011 0100".
                    strWorkValue = "0000000000000000" & System.Convert.ToString(lngValue, 2)
                    strWorkValue = strWorkValue.Substring(strWorkValue.Length - 16, 16)
                    strTempValue = strWorkValue.Substring(0, 4) & " " & strWorkValue.Substring(4, 4) & " - " & strWorkValue.Substring(8, 4) & " " & strWorkValue.Substring(12, 4)

                ElseIf intDataType = 3 Then
                    ' Shows 32 bits as two 16-bit halves separated by a double space, each split
                    ' like the 16-bit form. Digits above bit 31 are dropped by the final
                    ' Substring.
                    strWorkValue = "00000000000000000000000000000000" & System.Convert.ToString(lngValue, 2)
                    strWorkValue = strWorkValue.Substring(strWorkValue.Length - 32, 32)
                    strTempValue = strWorkValue.Substring(0, 4) & " " & strWorkValue.Substring(4, 4) & " - " & strWorkValue.Substring(8, 4) & " " & strWorkValue.Substring(12, 4) & "  " & _
                                   strWorkValue.Substring(16, 4) & " " & strWorkValue.Substring(20, 4) & " - " & strWorkValue.Substring(24, 4) & " " & strWorkValue.Substring(28, 4)
                End If
            ElseIf RadioButtonIn10.Checked = True Then
                strTempValue = lngValue.ToString

            ElseIf RadioButtonIn16.Checked = True Then
                If intDataType = 0 Then
                    strTempValue = lngValue.ToString

                ElseIf intDataType = 1 Or intDataType = 4 Then  'v23.04
                    ' Hex is prefixed with m_strHexWord(0), and "X2", "X4" and "X8" set minimum
                    ' digit counts. For example, type 2 with 10 gives the prefix followed by
                    ' "000A". A value too wide for its width shows more digits instead of being
                    ' cut.
                    strTempValue = m_strHexWord(0) & lngValue.ToString("X2")

                ElseIf intDataType = 2 Then
                    strTempValue = m_strHexWord(0) & lngValue.ToString("X4")

                ElseIf intDataType = 3 Then
                    strTempValue = m_strHexWord(0) & lngValue.ToString("X8")
                End If
            ElseIf RadioButtonInAscii.Checked = True Then   'v23.04
                If intDataType = 4 Then
                    ' In ASCII mode only type 4 is turned into a character, through Chr of the
                    ' value. Every other type falls back to decimal.
                    strTempValue = CStr(Chr(CInt(lngValue)))
                Else
                    strTempValue = lngValue.ToString
                End If

            End If
        Else
            If RadioButtonOut2.Checked = True Then
                If intDataType = 0 Then
                    strTempValue = lngValue.ToString

                ElseIf intDataType = 1 Or intDataType = 4 Then  'v23.04
                    ' The output side repeats the input-side binary layout but is driven by the
                    ' Out radio buttons.
                    strWorkValue2 = "00000000" & System.Convert.ToString(lngValue, 2)
                    strWorkValue2 = strWorkValue2.Substring(strWorkValue2.Length - 8, 8)
                    strTempValue = strWorkValue2.Substring(0, 4) & " " & strWorkValue2.Substring(4, 4)

                ElseIf intDataType = 2 Then
                    strWorkValue2 = "0000000000000000" & System.Convert.ToString(lngValue, 2)
                    strWorkValue2 = strWorkValue2.Substring(strWorkValue2.Length - 16, 16)
                    strTempValue = strWorkValue2.Substring(0, 4) & " " & strWorkValue2.Substring(4, 4) & " - " & strWorkValue2.Substring(8, 4) & " " & strWorkValue2.Substring(12, 4)

                ElseIf intDataType = 3 Then
                    strWorkValue2 = "00000000000000000000000000000000" & System.Convert.ToString(lngValue, 2)
                    strWorkValue2 = strWorkValue2.Substring(strWorkValue2.Length - 32, 32)
                    strTempValue = strWorkValue2.Substring(0, 4) & " " & strWorkValue2.Substring(4, 4) & " - " & strWorkValue2.Substring(8, 4) & " " & strWorkValue2.Substring(12, 4) & "  " & _
                                   strWorkValue2.Substring(16, 4) & " " & strWorkValue2.Substring(20, 4) & " - " & strWorkValue2.Substring(24, 4) & " " & strWorkValue2.Substring(28, 4)
                End If
            ElseIf RadioButtonOut10.Checked = True Then
                strTempValue = lngValue.ToString

            ElseIf RadioButtonOut16.Checked = True Then
                If intDataType = 0 Then
                    strTempValue = lngValue.ToString

                ElseIf intDataType = 1 Or intDataType = 4 Then  'v23.04
                    strTempValue = m_strHexWord(0) & lngValue.ToString("X2")

                ElseIf intDataType = 2 Then
                    strTempValue = m_strHexWord(0) & lngValue.ToString("X4")

                ElseIf intDataType = 3 Then
                    strTempValue = m_strHexWord(0) & lngValue.ToString("X8")
                End If
            ElseIf RadioButtonOutAscii.Checked = True Then   'v23.04
                If intDataType = 4 Then
                    strTempValue = CStr(Chr(CInt(lngValue)))
                Else
                    strTempValue = lngValue.ToString
                End If
            End If
        End If

        ChangeSelectDataFormatValue = strTempValue
    End Function

    'v23.05
    Private Function ChangeSelectDataFormatValueFieldbusOut(ByVal lngValue As Long, ByVal intDataType As Integer, ByVal intRegisterType As Integer, ByVal lngAddr As Long, ByVal sp As STR_SPINDLE) As String
        Dim strTempValue As Object = ""
        Dim sUnitNo As Integer
        Dim sGear As String
        Dim i As Integer

        If RadioButtonOut10.Checked = True Or RadioButtonOutAscii.Checked = True Then
            sUnitNo = sp.SysPara.S_PRM_UNIT
            sGear = CStr(sp.Tool.dblDecelerationGearRatio)

            ' The loop has no Exit For, so when several entries match, the last match sets the
            ' text. When none match, the result stays an empty string.
            For i = 0 To UBound(typOutData)
                If intRegisterType = typOutData(i).iReg And lngAddr = typOutData(i).lAdr Then
                    Select Case typOutData(i).iFlag
                        Case 1, 2       'TYP_Y_BIT, TYP_CTEACH_PB               'CTLBit / Y軸運転中
                            If RadioButtonOutAscii.Checked = True Then
                                ' Bit-type entries in ASCII mode index m_estrASCII with the value,
                                ' so the value must be within that array's bounds.
                                strTempValue = m_estrASCII(CInt(lngValue))
                            Else
                                strTempValue = lngValue.ToString
                            End If
                        Case 8, 16                                              'Hex16Bit
                            strTempValue = lngValue.ToString
                        Case 17                                                 '単位(1ミクロン:m、0.1ミクロン:0m)
                            ' Flag 17 scales by the spindle's unit divisor and uses the spindle's
                            ' max/min format string, both taken from sp.
                            strTempValue = Format(lngValue / GetUnitKeta(sp), GetMaxMinFormat(sp))
                        Case 18                                                 '小数点１位　0～
                            ' Flags 18 to 20 divide by 10 and keep one decimal, so 123 shows as
                            ' "12.3". The three patterns differ only in how leading digits and
                            ' zero are shown.
                            strTempValue = Format((lngValue / 10), "###0.0")
                        Case 19                                                 '小数点１位　-
                            strTempValue = Format((lngValue / 10), "#0.0")
                        Case 20                                                 '小数点１位デフォルト
                            strTempValue = Format((lngValue / 10), "0.0")   'v23.01
                        Case 21                                                 '小数点２位
                            ' Flag 21 divides by 100 but keeps one decimal, so 1234 gives 12.34,
                            ' shown as "12.3".
                            strTempValue = Format((lngValue / 100), "#0.0")
                        Case 22
                            strTempValue = ChangeSelectDataFormatValue(lngValue, intDataType, 1)
                        Case Else
                            strTempValue = ChangeSelectDataFormatValue(lngValue, intDataType, 1)
                    End Select
                End If
            Next i
        Else
            strTempValue = ChangeSelectDataFormatValue(lngValue, intDataType, 1)
        End If

        ChangeSelectDataFormatValueFieldbusOut = strTempValue
    End Function

    'v23.09    
    Private Sub fieldbusSheetSetName(ByRef FieldbusSheet As SheetView, ByVal iCol As Integer, ByVal iRow As Integer, ByVal iDataType As Integer, ByVal strName As String)
        With FieldbusSheet
            Dim datamodel As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel)
            Dim stylemodel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel)
            Dim spanmodel As DefaultSheetSpanModel = CType(.Models.Span, DefaultSheetSpanModel)
            Dim styleinfoA As StyleInfo
            Dim name As String = "DataStyle" & CStr(iDataType)
            ' The named style "DataStyle" plus the type is created once per spread and then found
            ' by name on later calls. That way all cells of one type share the same text settings.
            Dim style As NamedStyle = .FpSpread.NamedStyles.Find(name)

            If style Is Nothing Then
                ' The new style derives from "DataAreaDefault" and copies the sheet's default text
                ' cell type, so changing rotation or word wrap does not touch the default.
                style = New NamedStyle(name, "DataAreaDefault", .DefaultStyle)
                style.CellType = New TextCellType(CType(.DefaultStyle.CellType, TextCellType))
                Select Case iDataType
                    Case 0
                        CType(style.CellType, TextCellType).TextRotationAngle = 90
                    Case Else
                        CType(style.CellType, TextCellType).TextRotationAngle = 0
                End Select
                CType(style.CellType, TextCellType).WordWrap = True
                .FpSpread.NamedStyles.Add(style)
            End If

            stylemodel.SetDirectName(iRow, iCol, name)
            ' The composite style is read after the named style is applied, so the copy pushed to
            ' each cell carries both the named settings and the unlock changes.
            styleinfoA = stylemodel.GetCompositeInfo(iRow, iCol, 0, Nothing)
            Select Case iDataType
                Case 0
                    datamodel.SetValue(iRow, iCol, strName)
                    .Rows.Item(iRow).Height = 75.0F

                    'v24.05.00 readonlyから、input可へ
                    styleinfoA.CanFocus = True
                    ' Locked is kept as the inverse of CanFocus, so the name cells can be edited.
                    styleinfoA.Locked = Not styleinfoA.CanFocus
                    stylemodel.SetDirectInfo(iRow, iCol, styleinfoA)

                Case 1
                    datamodel.SetValue(iRow, iCol, strName)
                    spanmodel.Add(iRow, iCol, 1, 4)

                    'v24.05.00 readonlyから、input可へ
                    styleinfoA.CanFocus = True
                    styleinfoA.Locked = Not styleinfoA.CanFocus
                    stylemodel.SetDirectInfo(iRow, iCol, styleinfoA)
                    ' The same style info is copied to each column of the 1x4 span so the hidden
                    ' cells under it match the anchor cell.
                    stylemodel.SetDirectInfo(iRow, iCol + 1, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 2, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 3, styleinfoA)

                Case 2
                    datamodel.SetValue(iRow, iCol, strName)
                    spanmodel.Add(iRow, iCol, 1, 4)

                    'v24.05.00 readonlyから、input可へ
                    styleinfoA.CanFocus = True
                    styleinfoA.Locked = Not styleinfoA.CanFocus
                    stylemodel.SetDirectInfo(iRow, iCol, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 1, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 2, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 3, styleinfoA)

                Case 3
                    datamodel.SetValue(iRow, iCol, strName)
                    spanmodel.Add(iRow, iCol, 2, 4)

                    'v24.05.00 readonlyから、input可へ
                    styleinfoA.CanFocus = True
                    styleinfoA.Locked = Not styleinfoA.CanFocus
                    stylemodel.SetDirectInfo(iRow, iCol, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 1, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 2, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 3, styleinfoA)
                    ' Type 3 spans two rows, so the second row's four cells get the style as well.
                    stylemodel.SetDirectInfo(iRow + 1, iCol, styleinfoA)
                    stylemodel.SetDirectInfo(iRow + 1, iCol + 1, styleinfoA)
                    stylemodel.SetDirectInfo(iRow + 1, iCol + 2, styleinfoA)
                    stylemodel.SetDirectInfo(iRow + 1, iCol + 3, styleinfoA)

                Case 4 'v23.04
                    datamodel.SetValue(iRow, iCol, strName)
                    spanmodel.Add(iRow, iCol, 1, 4)

                    'v24.05.00 readonlyから、input可へ
                    styleinfoA.CanFocus = True
                    styleinfoA.Locked = Not styleinfoA.CanFocus
                    stylemodel.SetDirectInfo(iRow, iCol, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 1, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 2, styleinfoA)
                    stylemodel.SetDirectInfo(iRow, iCol + 3, styleinfoA)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Finds the display name and flag for an input register address. typInpBit is searched first
    ''' by exact register type and address, then typInpData. Each scan ends at the first entry whose
    ''' name is Nothing. When nothing matches, the result is an empty string and iFlag keeps the
    ''' caller's value.
    ''' </summary>
    Private Function fieldbusInAddressNameEx(ByVal iRegisterType As Integer, ByVal lngAddr As Long, ByRef iFlag As Integer, _
                                             Optional ByVal intHiLowByteNum As Integer = 0, Optional ByVal iNumber As Integer = 0) As String
        Dim strTempValue As String = ""
        Dim blnFind As Boolean
        Dim i As Integer


        blnFind = False

        If blnFind = False Then
            For i = 0 To UBound(typInpBit)
                If IsNothing(typInpBit(i).sName) Then
                    Exit For
                End If
                If iRegisterType = typInpBit(i).iReg And lngAddr = typInpBit(i).lAdr Then
                    strTempValue = typInpBit(i).sName
                    iFlag = typInpBit(i).iFlag
                    blnFind = True
                    Exit For
                End If
            Next i

            If blnFind = False Then
                Dim bHiByte As Boolean

                bHiByte = False
                ' The BYTE_NUM_HI_BIT bit of intHiLowByteNum chooses the high or low byte. It is
                ' compared against each data entry's bHighByte.
                If (intHiLowByteNum And BYTE_NUM_HI_BIT) = BYTE_NUM_HI_BIT Then
                    bHiByte = True
                Else
                    bHiByte = False
                End If

                For i = 0 To UBound(typInpData)
                    If IsNothing(typInpData(i).sName) Then
                        Exit For
                    End If

                    If typInpData(i).iType = 4 Then
                        If typInpData(i).iFlag = 4 Then 'uintel要素格納(v20.31)
                            ' Type 4 entries with flag 4 cover addresses lAdr to lAdr+16 inclusive
                            ' and add an element number to the name. That number is twice the word
                            ' offset plus iNumber for the high byte, or plus iNumber+1 for the low
                            ' byte. For example, lAdr 100, address 103 and iNumber 0 give 6 for
                            ' the high byte and 7 for the low byte.
                            If iRegisterType = typInpData(i).iReg And typInpData(i).lAdr <= lngAddr And lngAddr <= typInpData(i).lAdr + 16 Then
                                If bHiByte = True Then
                                    strTempValue = CStr(typInpData(i).sName & (((lngAddr - typInpData(i).lAdr) * 2) + (iNumber)).ToString)
                                Else
                                    strTempValue = CStr(typInpData(i).sName & (((lngAddr - typInpData(i).lAdr) * 2) + (iNumber + 1)).ToString)
                                End If
                                iFlag = typInpData(i).iFlag
                                blnFind = True
                                Exit For
                            End If
                        Else
                            If iRegisterType = typInpData(i).iReg And lngAddr = typInpData(i).lAdr And bHiByte = typInpData(i).bHighByte Then
                                ' Other type 4 entries must match exactly on address and byte
                                ' half. The name then comes from the entry iNumber-1 places after
                                ' the match, so iNumber 1 names the match itself, while iFlag
                                ' still comes from the matched entry.
                                strTempValue = typInpData(i + (iNumber - 1)).sName
                                iFlag = typInpData(i).iFlag
                                blnFind = True
                                Exit For
                            End If
                        End If
                    Else
                        If iRegisterType = typInpData(i).iReg And lngAddr = typInpData(i).lAdr Then
                            strTempValue = typInpData(i).sName
                            iFlag = typInpData(i).iFlag
                            blnFind = True
                            Exit For
                        End If
                    End If
                Next i
            End If
        End If

        fieldbusInAddressNameEx = strTempValue

    End Function

    ''' <summary>
    ''' The output version of the name lookup, using typOutBit and typOutData. It resets iFlag to 0
    ''' first, so an address with no match returns an empty name and flag 0.
    ''' </summary>
    Private Function fieldbusOutAddressNameEx(ByVal iRegisterType As Integer, ByVal lngAddr As Long, ByRef iFlag As Integer, _
                                              Optional ByVal iNumber As Integer = 0, Optional ByVal iByteNum As Integer = 0, Optional ByVal iByteNumCnt As Integer = 0) As String
        Dim strTempValue As String = ""
        Dim blnFind As Boolean
        Dim i As Integer

        blnFind = False
        iFlag = 0

        If blnFind = False Then
            For i = 0 To UBound(typOutBit)
                If IsNothing(typOutBit(i).sName) Then
                    Exit For
                End If

                If iRegisterType = typOutBit(i).iReg And lngAddr = typOutBit(i).lAdr Then
                    strTempValue = typOutBit(i).sName
                    iFlag = typOutBit(i).iFlag
                    blnFind = True
                    Exit For
                End If
            Next i

            If blnFind = False Then
                Dim bHiByte As Boolean

                bHiByte = False
                ' Here iByteNum picks the byte half, iByteNumCnt gives the element-number base,
                ' and iNumber gives the name offset.
                If (iByteNum And BYTE_NUM_HI_BIT) = BYTE_NUM_HI_BIT Then
                    bHiByte = True
                Else
                    bHiByte = False
                End If

                For i = 0 To UBound(typOutData)
                    If IsNothing(typOutData(i).sName) Then
                        Exit For
                    End If

                    If typOutData(i).iType = 4 Then
                        If typOutData(i).iFlag = 4 Then 'uintel要素格納(v20.31)
                            If iRegisterType = typOutData(i).iReg And typOutData(i).lAdr <= lngAddr And lngAddr <= typOutData(i).lAdr + 16 Then
                                If bHiByte = True Then
                                    ' Uses the same element numbering as the input lookup. For
                                    ' example, lAdr 200, address 201 and iByteNumCnt 0 give 2 for
                                    ' the high byte and 3 for the low byte.
                                    strTempValue = CStr(typOutData(i).sName & (((lngAddr - typOutData(i).lAdr) * 2) + (iByteNumCnt)).ToString)
                                Else
                                    strTempValue = CStr(typOutData(i).sName & (((lngAddr - typOutData(i).lAdr) * 2) + (iByteNumCnt + 1)).ToString)
                                End If
                                iFlag = typOutData(i).iFlag
                                blnFind = True
                                Exit For
                            End If
                        Else
                            If iRegisterType = typOutData(i).iReg And lngAddr = typOutData(i).lAdr And bHiByte = typOutData(i).bHighByte Then
                                strTempValue = typOutData(i + (iNumber - 1)).sName
                                blnFind = True
                                iFlag = typOutData(i).iFlag
                                Exit For
                            End If
                        End If
                    Else
                        If iRegisterType = typOutData(i).iReg And lngAddr = typOutData(i).lAdr Then
                            strTempValue = typOutData(i).sName
                            iFlag = typOutData(i).iFlag
                            blnFind = True
                            Exit For
                        End If
                    End If
                Next i

            End If
        End If

        fieldbusOutAddressNameEx = strTempValue
    End Function

#End Region

#Region "VIN表示クリア"
    ''' <summary>
    ''' Empties the VIN history. The write pointer and wrap flag are reset, and every cell of the 50
    ''' by 25 buffer is filled with 65535, which DispSheetVIN shows as an empty cell.
    ''' </summary>
    Private Sub ButtonDispClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDispClear.Click
        Dim iRow As Integer
        Dim iCol As Integer

        m_nVinDataPT = 0
        m_bVinDataFG = False

        For iRow = 0 To 49
            For iCol = 0 To 24
                m_enVinData(iRow, iCol) = 65535
            Next
        Next

        'v24.12 clear時、表示不具合
        'DispSheetVIN(space文字を表示)
        Call DispSheetVIN()

    End Sub
#End Region

#Region "VIN データフォーマット表示"
    ''' <summary>
    ''' Switching to ASCII or hex redraws the whole sheet from the buffer. Only the button that
    ''' becomes checked triggers the redraw.
    ''' </summary>
    Private Sub RadioButtonASCII_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonASCII.CheckedChanged
        If RadioButtonASCII.Checked = True Then
            Call DispSheetVIN()
        End If
    End Sub

    Private Sub RadioButtonHEX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonHEX.CheckedChanged
        If RadioButtonHEX.Checked = True Then
            Call DispSheetVIN()
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the VIN sheet from the m_enVinData ring buffer, newest row first. Cells holding
    ''' 65535 are blank, the rest are shown as ASCII or two-digit hex, and columns marked "1" in
    ''' m_strIdPosition are highlighted in lime.
    ''' </summary>
    Private Sub DispSheetVIN()
        Dim DispData(25) As Integer
        Dim iRow As Integer
        Dim iCol As Integer
        Dim iDispCnt As Integer
        Dim iColCnt As Integer
        Dim iDispPt As Integer
        Dim iIndex As Integer
        Dim iStyle As StyleInfo
        With FpSpread_VIN
            Dim datamodel As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel)
            Dim stylemodel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel)

            If .FpSpread Is Nothing Then Exit Sub

            .FpSpread.SuspendLayout()

            ' ClearRange with dataOnly False also removes the lime formatting from the last draw,
            ' so each redraw starts from plain cells.
            If .ColumnCount > 0 And .RowCount > 0 Then .ClearRange(0, 0, .RowCount, .ColumnCount, False)
            .FpSpread.BackColor = Color.White

            ' Highlighting covers at most MAX_ID_POSITION_LEN columns, and never more than the ID
            ' position string has characters.
            iColCnt = m_strIdPosition.Length
            If iColCnt > MAX_ID_POSITION_LEN Then iColCnt = MAX_ID_POSITION_LEN

            ' Before the wrap flag is set, only the m_nVinDataPT rows written so far are shown.
            ' Once it is set, MAX_VIN_CNT rows are shown.
            If m_bVinDataFG = False Then
                iDispCnt = m_nVinDataPT
            Else
                iDispCnt = MAX_VIN_CNT
            End If

            iDispPt = m_nVinDataPT

            For iRow = 0 To iDispCnt - 1
                ' Reads backwards from the write pointer and wraps from slot 0 to 49. For example,
                ' pointer 3 with the flag set reads slots 2, 1, 0, 49, 48 and so on.
                iDispPt -= 1
                If iDispPt < 0 Then
                    iDispPt = 49
                End If

                For iCol = 0 To 24
                    DispData(iCol) = m_enVinData(iDispPt, iCol)
                Next

                iIndex = DispData.GetLength(0)

                ' Columns are limited to the sheet's column count so SetValue never writes past
                ' the sheet.
                If iIndex > .ColumnCount Then
                    iIndex = .ColumnCount
                End If

                For iCol = 0 To iIndex - 1
                    If RadioButtonASCII.Checked = True Then
                        If DispData(iCol) = 65535 Then
                            datamodel.SetValue(iRow, iCol, "")
                        Else
                            datamodel.SetValue(iRow, iCol, m_estrASCII(DispData(iCol)))
                        End If
                    Else
                        If DispData(iCol) = 65535 Then
                            datamodel.SetValue(iRow, iCol, "")
                        Else
                            datamodel.SetValue(iRow, iCol, DispData(iCol).ToString("X2"))
                        End If
                    End If
                    If iCol < iColCnt Then
                        ' A "1" at a given position in m_strIdPosition marks that column for the
                        ' lime background in every row.
                        If m_strIdPosition(iCol) = "1" Then
                            iStyle = stylemodel.GetCompositeInfo(iRow, iCol, 0, Nothing)
                            iStyle.BackColor = Color.Lime
                            stylemodel.SetDirectInfo(iRow, iCol, iStyle)
                        End If
                    End If
                Next
            Next

            .FpSpread.ResumeLayout(True)
        End With
    End Sub
#End Region


End Class
