' Edits one spindle's tools-network settings: an on/off checkbox, a dotted IP address, port
' numbers, system and station numbers, and PIM timing and retry values. PIdx and SIdx pick the
' record in GL_System; readData fills the controls from the working copy, and SetTagPrevData
' stores the previous values in each control's Tag. IsChangedItem and the Leave handler compare
' the controls with those Tags to detect edits and to bold changed fields. The Enter and Leave
' handlers show the allowed range, widen the editor limit while typing and check the value on
' exit. OK writes the controls back to the spindle and closes; FormClosing asks before discarding
' unsaved edits.
Partial Public Class frmToolsNetSetup
    ''' <summary>
    ''' Project and spindle index into GL_System; they must be set before the OK, closing or redraw
    ''' code runs, since each one reaches the record through them.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer

    ''' <summary>
    ''' Working copy that readData shows and btnOK fills from the controls before storing it on the
    ''' spindle.
    ''' </summary>
    Dim datToolsNetSetup As STR_TOOLS_NET_SETUP
    ''' <summary>
    ''' Baseline values; their text forms go into the control Tags, against which edits are judged.
    ''' </summary>
    Dim datToolsNetSetupPrev As STR_TOOLS_NET_SETUP

    Private DEFAULT_COLOR As System.Drawing.Color = Color.White
    Private ERROR_COLOR As System.Drawing.Color = Color.LightCoral

    ''' <summary>
    ''' hd(0) is used as a format string with two placeholders, the lowest and highest allowed
    ''' value, for the status label.
    ''' </summary>
    Private hd() As String                                      'handy2000 error msg
    Dim _fm As clsFormOption                                    'form Position Size
    ''' <summary>
    ''' Text of the focused field as it was on Enter; Leave puts it back when the new entry fails
    ''' the check.
    ''' </summary>
    Dim BakInputValue As String

    ''' <summary>
    ''' Real MaxValue of the focused numeric editor, saved on Enter because the limit is widened
    ''' while typing and must be restored on Leave.
    ''' </summary>
    Dim BakMaxValue As Integer

    ''' <summary>
    ''' Set only after OK has stored the values, so closing does not warn about changes that were
    ''' already saved.
    ''' </summary>
    Private bSaved As Boolean

    Public Sub New()
        InitializeComponent()
        ' Load is attached here at run time rather than with a Handles clause.
        AddHandler Load, AddressOf frmToolsNetSetup_Load
    End Sub

    ''' <summary>
    ''' Returns True on the first difference found; an unchecked box counts as a change by itself,
    ''' so closing with the box off always reaches the warning unless saved or closing globally.
    ''' </summary>
    Private Function IsChangedItem() As Boolean
        If CheckboxUsed.Checked = False Then Return True
        ' ToolsNetSel is treated as on for any nonzero value, so the checkbox differs from it when
        ' the two disagree.
        If CheckboxUsed.Checked <> (datToolsNetSetup.ToolsNetSel <> 0) Then Return True
        ' Compares text forms against the Tags set by SetTagPrevData; every Tag must be set first,
        ' since ToString is called on each.
        If UNumEH2Port.Value.ToString <> UNumEH2Port.Tag.ToString Then
            Return True
        End If
        If txtIpAddress.Text <> txtIpAddress.Tag.ToString Then
            Return True
        End If
        If UNumPimPort.Value.ToString <> UNumPimPort.Tag.ToString Then
            Return True
        End If
        If UNumSystemType.Value.ToString <> UNumSystemType.Tag.ToString Then
            Return True
        End If
        If UNumSystemNumber.Value.ToString <> UNumSystemNumber.Tag.ToString Then
            Return True
        End If
        If UNumStationNumber.Value.ToString <> UNumStationNumber.Tag.ToString Then
            Return True
        End If
        If UNumPimTimeOut.Value.ToString <> UNumPimTimeOut.Tag.ToString Then
            Return True
        End If
        If UNumAckWaitTime.Value.ToString <> UNumAckWaitTime.Tag.ToString Then
            Return True
        End If
        If UNumKeepAlive.Value.ToString <> UNumKeepAlive.Tag.ToString Then
            Return True
        End If
        If UNumAckRetryCnt.Value.ToString <> UNumAckRetryCnt.Tag.ToString Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies the working record into the controls; setting Checked raises CheckedChanged, which
    ''' enables or disables the inputs to match.
    ''' </summary>
    Private Sub readData()
        '------------------------------------------------------------------------
        'ToolsNetSel
        '------------------------------------------------------------------------
        CheckboxUsed.Checked = IIf(datToolsNetSetup.ToolsNetSel = 0, False, True)
        txtIpAddress.Text = datToolsNetSetup.ToolsNetIpAdd1 & "." & datToolsNetSetup.ToolsNetIpAdd2 & "." & _
            datToolsNetSetup.ToolsNetIpAdd3 & "." & datToolsNetSetup.ToolsNetIpAdd4
        '------------------------------------------------------------------------
        'PIMPortNumber
        '------------------------------------------------------------------------
        UNumPimPort.Value = datToolsNetSetup.PIMPortNumber
        '------------------------------------------------------------------------
        'EH2PortNumber
        '------------------------------------------------------------------------
        UNumEH2Port.Value = datToolsNetSetup.EH2PortNumber
        '------------------------------------------------------------------------
        'SystemType
        '------------------------------------------------------------------------
        UNumSystemType.Value = datToolsNetSetup.SystemType
        '------------------------------------------------------------------------
        'SystemNumber
        '------------------------------------------------------------------------
        UNumSystemNumber.Value = datToolsNetSetup.SystemNumber
        '------------------------------------------------------------------------
        'StationNumber
        '------------------------------------------------------------------------
        UNumStationNumber.Value = datToolsNetSetup.StationNumber
        '------------------------------------------------------------------------
        'PIMTimout
        '------------------------------------------------------------------------
        UNumPimTimeOut.Value = datToolsNetSetup.PIMTimout
        '------------------------------------------------------------------------
        'PIMAckWaitTimout
        '------------------------------------------------------------------------
        UNumAckWaitTime.Value = datToolsNetSetup.PIMAckWaitTimout
        '------------------------------------------------------------------------
        'PIMKeepAlive
        '------------------------------------------------------------------------
        UNumKeepAlive.Value = datToolsNetSetup.PIMKeepAlive
        '------------------------------------------------------------------------
        'PIMRetryTimeout
        '------------------------------------------------------------------------
        UNumAckRetryCnt.Value = datToolsNetSetup.PIMRetryTimeout
    End Sub
    Private Sub SetTagPrevData()
        txtIpAddress.Tag = datToolsNetSetupPrev.ToolsNetIpAdd1 & "." & datToolsNetSetupPrev.ToolsNetIpAdd2 & "." & _
           datToolsNetSetupPrev.ToolsNetIpAdd3 & "." & datToolsNetSetupPrev.ToolsNetIpAdd4
        UNumEH2Port.Tag = datToolsNetSetupPrev.EH2PortNumber
        UNumPimPort.Tag = datToolsNetSetupPrev.PIMPortNumber
        UNumSystemType.Tag = datToolsNetSetupPrev.SystemType
        UNumSystemNumber.Tag = datToolsNetSetupPrev.SystemNumber
        UNumStationNumber.Tag = datToolsNetSetupPrev.StationNumber
        UNumPimTimeOut.Tag = datToolsNetSetupPrev.PIMTimout
        UNumAckWaitTime.Tag = datToolsNetSetupPrev.PIMAckWaitTimout
        UNumKeepAlive.Tag = datToolsNetSetupPrev.PIMKeepAlive
        UNumAckRetryCnt.Tag = datToolsNetSetupPrev.PIMRetryTimeout
    End Sub

    ''' <summary>
    ''' The checkbox itself is left enabled so the user can switch the inputs back on.
    ''' </summary>
    Private Sub setComponentEnable(ByVal bEnabled As Boolean)
        txtIpAddress.Enabled = bEnabled
        UNumEH2Port.Enabled = bEnabled
        UNumPimPort.Enabled = bEnabled
        UNumSystemType.Enabled = bEnabled
        UNumSystemNumber.Enabled = bEnabled
        UNumStationNumber.Enabled = bEnabled
        UNumPimTimeOut.Enabled = bEnabled
        UNumAckWaitTime.Enabled = bEnabled
        UNumKeepAlive.Enabled = bEnabled
        UNumAckRetryCnt.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Takes the spindle's previous record as the new baseline, resets the Tags and clears all
    ''' bolding, so values now shown compare as unchanged against the new baseline.
    ''' </summary>
    Public Sub ReDrawAfterUpload()
        datToolsNetSetupPrev.Init()
        datToolsNetSetupPrev = GL_System.Project(PIdx).Spindle(SIdx).ToolsNetSetupDataPrev                   '2013.10.24
        SetTagPrevData()
        FontChangeAll(FontStyle.Regular)
    End Sub

    Private Sub FontChangeAll(ByVal Style As FontStyle)
        ' The text box gets its own font; one font built from UNumEH2Port is then shared by all
        ' numeric editors.
        Dim fChange As New Font(txtIpAddress.Font, Style)
        txtIpAddress.Font = fChange
        fChange = New Font(UNumEH2Port.Font, Style)
        UNumEH2Port.Font = fChange
        UNumPimPort.Font = fChange
        UNumSystemType.Font = fChange
        UNumSystemNumber.Font = fChange
        UNumStationNumber.Font = fChange
        UNumPimTimeOut.Font = fChange
        UNumAckWaitTime.Font = fChange
        UNumKeepAlive.Font = fChange
        UNumAckRetryCnt.Font = fChange
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim g_IPNum() As String

        ' Nothing is stored unless the user answers yes to the confirmation message.
        If gMsgOut(gcMsg.Message43, "") <> gcMsg.VALUE_YES Then Exit Sub
        '------------------------------------------------------------------------
        'ToolsNetSel
        '------------------------------------------------------------------------
        datToolsNetSetup.ToolsNetSel = IIf(CheckboxUsed.Checked = True, 1, 0)
        '------------------------------------------------------------------------
        'EH2PortNumber
        '------------------------------------------------------------------------
        datToolsNetSetup.EH2PortNumber = UNumEH2Port.Value
        '------------------------------------------------------------------------
        'ToolsNetIpAdd1-4
        '------------------------------------------------------------------------
        g_IPNum = txtIpAddress.Text.Split(".")

        ' Assumes the text holds four dot-separated numbers; fewer parts raise an index error and
        ' non-numeric parts a parse error.
        datToolsNetSetup.ToolsNetIpAdd1 = Int32.Parse(g_IPNum(0))
        datToolsNetSetup.ToolsNetIpAdd2 = Int32.Parse(g_IPNum(1))
        datToolsNetSetup.ToolsNetIpAdd3 = Int32.Parse(g_IPNum(2))
        datToolsNetSetup.ToolsNetIpAdd4 = Int32.Parse(g_IPNum(3))

        '------------------------------------------------------------------------

        datToolsNetSetup.EH2PortNumber = UNumEH2Port.Value
        datToolsNetSetup.PIMPortNumber = UNumPimPort.Value
        datToolsNetSetup.SystemType = UNumSystemType.Value
        datToolsNetSetup.SystemNumber = UNumSystemNumber.Value
        datToolsNetSetup.StationNumber = UNumStationNumber.Value
        datToolsNetSetup.PIMTimout = UNumPimTimeOut.Value
        datToolsNetSetup.PIMAckWaitTimout = UNumAckWaitTime.Value
        datToolsNetSetup.PIMKeepAlive = UNumKeepAlive.Value
        datToolsNetSetup.PIMRetryTimeout = UNumAckRetryCnt.Value

        ' The whole edited record replaces the spindle's record, then its Update field is set to
        ' 1.
        GL_System.Project(PIdx).Spindle(SIdx).ToolsNetSetupData = datToolsNetSetup
        GL_System.Project(PIdx).Spindle(SIdx).ToolsNetSetupData.Update = 1
        ' Turning the tools network off rebuilds the project tree for this project.
        If GL_System.Project(PIdx).Spindle(SIdx).ToolsNetSetupData.ToolsNetSel = 0 Then
            frmMdiMain.projectTreeMake(PIdx)
        End If
        ' The values are stored, so FormClosing does not ask about unsaved changes.
        bSaved = True
        ' Close runs FormClosing, which now skips the unsaved-changes question because bSaved is
        ' True.
        Me.Close()
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing goes through FormClosing, which may cancel it if edits are pending.
        Me.Close()
    End Sub

    Private Sub frmToolsNetSetup_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Asks only when something differs, no global close is under way and OK has not saved; And
        ' evaluates IsChangedItem in every case.
        If IsChangedItem() = True And GL_CloseFlag = False And bSaved = False Then
            If gMsgOut(gcMsg.Message44, "") <> gcMsg.VALUE_YES Then
                ' Any answer but yes keeps the form open and leaves the spindle flag untouched.
                e.Cancel = True
                Exit Sub
            End If
        End If

        GL_System.Project(PIdx).Spindle(SIdx).frmToolsNetSetup_Flag = False                          'MESSAGE READ FLAG RESET
        gFrmPosSize(Me, 1, 0, -1)                                                                     'form Position Size
    End Sub
    ''' <summary>
    ''' Passes a local copy of the IP text to IpAddrCheck and writes that copy back only when the
    ''' check passes; on failure shows Message03 and returns False.
    ''' </summary>
    Private Function checkInputData() As Boolean
        Dim strIp As String = txtIpAddress.Text
        If IpAddrCheck(strIp) = False Then
            gMsgOut(gcMsg.Message03, "")
            Return False
        End If
        txtIpAddress.Text = strIp
        Return True
    End Function

    Private Sub CheckboxUsed_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckboxUsed.CheckedChanged
        ' Inputs follow the checkbox: unchecked disables every setting field.
        setComponentEnable(CheckboxUsed.Checked)
    End Sub

    Private Sub UltraNumericCtrl_Click(sender As Object, e As System.EventArgs) Handles UNumEH2Port.Click, UNumPimPort.Click, UNumSystemType.Click, UNumSystemNumber.Click,
        UNumStationNumber.Click, UNumPimTimeOut.Click, UNumAckWaitTime.Click, UNumKeepAlive.Click, UNumAckRetryCnt.Click, txtIpAddress.Click
    End Sub

    Private Sub InputCtrl_Enter(sender As Object, e As System.EventArgs) Handles UNumEH2Port.Enter, UNumPimPort.Enter, UNumSystemType.Enter, UNumSystemNumber.Enter,
        UNumStationNumber.Enter, UNumPimTimeOut.Enter, UNumAckWaitTime.Enter, UNumKeepAlive.Enter, UNumAckRetryCnt.Enter, txtIpAddress.Enter
        Dim SetRange As String = ""
        If TypeOf sender Is System.Windows.Forms.TextBox Then
            With CType(sender, System.Windows.Forms.TextBox)
                SetRange = String.Format(hd(0), "0.0.0.0", "255.255.255.255")
                BakInputValue = .Text
            End With

        ElseIf TypeOf sender Is Infragistics.Win.UltraWinEditors.UltraNumericEditor Then
            With CType(sender, Infragistics.Win.UltraWinEditors.UltraNumericEditor)
                SetRange = String.Format(hd(0), .MinValue, .MaxValue)
                BakInputValue = .Value.ToString
                ' The limit is widened to all nines of the same digit count, e.g. a MaxValue of
                ' 65535 has 5 digits and becomes 99999, so a too-large value of that length can be
                ' typed and is caught on Leave.
                BakMaxValue = .MaxValue
                Dim digit As Integer = BakMaxValue.ToString.Length
                Dim strMax As String = ""
                strMax = strMax.PadLeft(digit, "9")
                .MaxValue = Int32.Parse(strMax)
            End With
        End If
        StatusLbl.Text = SetRange

    End Sub

    Private Sub InputCtrl_Leave(sender As Object, e As System.EventArgs) Handles UNumEH2Port.Leave, UNumPimPort.Leave, UNumSystemType.Leave, UNumSystemNumber.Leave,
        UNumStationNumber.Leave, UNumPimTimeOut.Leave, UNumAckWaitTime.Leave, UNumKeepAlive.Leave, UNumAckRetryCnt.Leave, txtIpAddress.Leave
        Dim ErrorFg As Boolean
        ' The range hint set on Enter is cleared when the field loses focus.
        StatusLbl.Text = ""
        If TypeOf sender Is System.Windows.Forms.TextBox Then            'ip address calculation
            With CType(sender, System.Windows.Forms.TextBox)
                ' An IP that fails IpAddrCheck reports Message03 and restores the text saved on
                ' Enter.
                If IpAddrCheck(.Text) = False Then
                    gMsgOut(gcMsg.Message03, "")

                    .Text = BakInputValue
                    ErrorFg = True
                Else
                    ErrorFg = False
                End If

                ' Bold marks a field whose text differs from its baseline Tag; regular means
                ' unchanged.
                If .Tag.ToString = .Text Then
                    .Font = New Font(.Font, FontStyle.Regular)
                Else
                    .Font = New Font(.Font, FontStyle.Bold)
                End If
            End With
        ElseIf TypeOf sender Is Infragistics.Win.UltraWinEditors.UltraNumericEditor Then
            With CType(sender, Infragistics.Win.UltraWinEditors.UltraNumericEditor)
                ' Only the upper bound is checked here, against the real maximum saved on Enter.
                If CInt(.Value) > BakMaxValue Then
                    Dim msg() As String = gMsgBoxData(gcMsg.Message03).Split(",")
                    ' The fifth comma-separated part of the message text prefixes the range, e.g.
                    ' "[0 - 65535]" for a maximum of 65535.
                    gMsgOut(gcMsg.Message03, msg(4) & "[" & .MinValue.ToString & " - " & BakMaxValue & "]")

                    .Value = CInt(BakInputValue)
                    ErrorFg = True
                Else
                    ErrorFg = False
                End If
                ' The real limit is restored on both paths, after the comparison that needed the
                ' widened one.
                .MaxValue = BakMaxValue
                ' Compares the editor's Text with the Tag, as IsChangedItem does, to decide the
                ' bolding.
                If .Tag.ToString = .Text Then
                    .Font = New Font(.Font, FontStyle.Regular)
                Else
                    .Font = New Font(.Font, FontStyle.Bold)
                End If
            End With
        End If

        ' Focus goes back to the failed field so the user cannot move on while it holds the
        ' restored value unnoticed, once the focus change under way has ended.
        If ErrorFg = True Then

            If TypeOf sender Is System.Windows.Forms.TextBox Then
                With CType(sender, System.Windows.Forms.TextBox)
                    ' Focus returns Boolean, hence the Func wrapper; BeginInvoke queues the call
                    ' instead of running it inside Leave.
                    BeginInvoke(New Func(Of Boolean)(AddressOf .Focus))
                End With
            ElseIf TypeOf sender Is Infragistics.Win.UltraWinEditors.UltraNumericEditor Then
                With CType(sender, Infragistics.Win.UltraWinEditors.UltraNumericEditor)
                    BeginInvoke(New Func(Of Boolean)(AddressOf .Focus))
                End With
            End If
        End If
    End Sub
End Class
