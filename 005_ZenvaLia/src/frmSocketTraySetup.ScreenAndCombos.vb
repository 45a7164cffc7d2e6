' Loads the socket-tray setup into two spread sheets and three combo boxes, lets the user edit it,
' and on OK writes it back to the global project data. The per-socket model (index 1, whose rows
' follow FpSpread1_shChCallMode) holds an enable flag, a name, a channel number and a channel name
' for each socket. The per-channel model (index 0) holds the assigned socket number and socket
' name for each of 99 channels. Channel and socket lookup lists are rebuilt from global settings
' or from the sheets, then feed the spread combo cell styles. MaxSocketCnt, driven by the
' connection and socket-count combos, bounds which socket rows show and which sockets can be
' picked, while combo Tags hold the saved selections that ChangeFont compares against.
Imports FarPoint.Win.Spread
Imports ZenvaLia.SubModules
Imports FarPoint.Win.Spread.CellType


Partial Public Class frmSocketTraySetup
    Inherits System.Windows.Forms.Form

    '#######################################################
    '
    '                       PRIVATE/FRIEND 領域宣言
    '
    Private Sub SetSheet()
        ' Labels both sheet tabs and every column header from the constant table, so each header
        ' array must hold at least as many entries as its sheet has columns, or the loop runs past
        ' the array.
        Dim strSheetName() As String
        Dim shChCallMods_Header() As String
        Dim shSelSocketModes_Header() As String

        strSheetName = ConstandDataReadDB("SocketTraySetSheetName")
        shChCallMods_Header = ConstandDataReadDB("shChCallMode_Header")
        shSelSocketModes_Header = ConstandDataReadDB("shSelSocketMode_Header")

        Me.FpSpread1.Sheets(0).SheetName = strSheetName(0)
        Me.FpSpread1.Sheets(1).SheetName = strSheetName(1)

        Dim idx As Integer
        For idx = 0 To Me.FpSpread1_shChCallMode.Columns.Count - 1
            Me.FpSpread1_shChCallMode.ColumnHeader.Cells(0, idx).Text = shChCallMods_Header(idx)
        Next

        For idx = 0 To Me.FpSpread1_shSelSocketMode.Columns.Count - 1
            Me.FpSpread1_shSelSocketMode.ColumnHeader.Cells(0, idx).Text = shSelSocketModes_Header(idx)
        Next
    End Sub

    Private Sub SetTagPrevData()
        ' Tags keep the previously saved selections so that ChangeFont can tell whether a combo
        ' now differs from them.
        Me.cmbModeSel.Tag = Me.datSocketTraySetUpPrev.ModeSelect
        Me.cmbSelConnection.Tag = Me.datSocketTraySetUpPrev.SelectConnect
        ' The socket-count tag is the combo index, not the count: 12 sockets gives 12 / 4 - 1 = 2,
        ' which matches item "12" in the list "4","8","12" that MakeComboSocketNum builds.
        Me.cmbSocketNum.Tag = CInt(Me.datSocketTraySetUpPrev.SocketNumber / 4 - 1)

    End Sub

    Private Sub ControlMoni(ByVal bMoni As Boolean)
        Dim lastcol As Integer

        ' Entering monitoring saves the active sheet and forces sheet 1, and leaving it restores
        ' the saved index, which cmbModeSel also refreshes.
        If bMoni Then
            BkActiveSheetIdx = Me.FpSpread1.ActiveSheetIndex
            Me.FpSpread1.ActiveSheetIndex = 1
        Else
            Me.FpSpread1.ActiveSheetIndex = BkActiveSheetIdx
        End If

        Me.btnOk.Enabled = Not bMoni
        Me.btnMoniStart.Enabled = Not bMoni
        Me.btnMoniEnd.Enabled = bMoni
        GroupBox1.Enabled = Not bMoni

        ' Columns 5 to 7 of sheet 1 are visible only while monitoring.
        FpSpread1.Sheets(1).Columns(5).Visible = bMoni
        FpSpread1.Sheets(1).Columns(6).Visible = bMoni
        FpSpread1.Sheets(1).Columns(7).Visible = bMoni

        Me.cmbSocketNum.Enabled = Not bMoni
        Me.cmbModeSel.Enabled = Not bMoni
        Me.cmbSelConnection.Enabled = Not bMoni

        ' Every cell of the socket-selection sheet is locked while monitoring and unlocked
        ' afterwards.
        Me.FpSpread1_shSelSocketMode.Cells(0, 0, Me.FpSpread1_shSelSocketMode.RowCount - 1, Me.FpSpread1_shSelSocketMode.ColumnCount - 1).Locked = bMoni

        ' With RadioButtonOK checked, only columns 0 to 5 of the channel-call sheet are locked or
        ' unlocked, and the columns after 5 keep whatever lock state they already had.
        lastcol = Me.FpSpread1_shChCallMode.ColumnCount - 1
        If RadioButtonOK.Checked Then
            lastcol = 5
        End If
        Me.FpSpread1_shChCallMode.Cells(0, 0, Me.FpSpread1_shChCallMode.RowCount - 1, lastcol).Locked = bMoni

    End Sub

    Private Sub SetParamToScreen()
        Dim idx As Integer
        Dim idx2 As Integer
        Dim chComboPara As strChComboList

        ' MaxSocketCnt is taken from the stored count first, and the SelectedIndex assignments at
        ' the end raise change handlers that recompute it.
        Me.MaxSocketCnt = Me.datSocketTraySetup.SocketNumber


        ' Relies on ChComboListAll already holding 99 entries with index = channel number - 1, as
        ' GetChComboListAll builds it.
        For idx = 0 To 23
            ' A stored channel number past the list is cleared to 0 in the data itself: 100 gives
            ' 100 - 1 = 99 >= 99, so it becomes 0.
            If ((Me.datSocketTraySetup.ChannelTable(idx) - 1) >= ChComboListAll.Count) Then
                Me.datSocketTraySetup.ChannelTable(idx) = 0
            End If

            Me.spdDataModelSheet(1).SetValue(idx, 0, Me.datSocketTraySetup.SocketPosSelTable(idx))
            Me.spdDataModelSheet(1).SetValue(idx, 2, Me.datSocketTraySetup.SocketName(idx))

            If Me.datSocketTraySetup.ChannelTable(idx) <> 0 Then
                ' A channel no longer in use is shown as 0 with no name and its cell is passed to
                ' ChangeSpreadFont, while the stored number stays until OK reads the sheet back.
                If Me.ChComboListAll(Me.datSocketTraySetup.ChannelTable(idx) - 1).ChType = enmChannelType.NoUse Then
                    Me.spdDataModelSheet(1).SetValue(idx, 3, "0")
                    Me.spdDataModelSheet(1).SetValue(idx, 4, "")
                    ChangeSpreadFont(1, idx, 3, True)
                Else
                    Me.spdDataModelSheet(1).SetValue(idx, 3, Me.datSocketTraySetup.ChannelTable(idx).ToString)
                    Me.spdDataModelSheet(1).SetValue(idx, 4, Me.ChComboListAll(Me.datSocketTraySetup.ChannelTable(idx) - 1).ChName)
                End If
                ' In mode 1, any nonzero channel marks the sheet as changed.
                If Me.datSocketTraySetup.ModeSelect = 1 Then
                    Me.bSpreadChanged = True
                End If
            Else
                Me.spdDataModelSheet(1).SetValue(idx, 3, Me.datSocketTraySetup.ChannelTable(idx).ToString)
                Me.spdDataModelSheet(1).SetValue(idx, 4, "")
            End If

        Next

        ' Channel rows: each of the 99 channels shows its name, its assigned socket number and
        ' that socket's name.
        For idx2 = 0 To 98
            chComboPara = Me.ChComboListAll(idx2)
            ' A socket number past the SocketName array is cleared to 0; with 24 names, 25 gives
            ' 24 >= 24 and is reset.
            If (Me.datSocketTraySetup.SocketTable(idx2) - 1) >= Me.datSocketTraySetup.SocketName.Length Then
                Me.datSocketTraySetup.SocketTable(idx2) = 0
            End If

            Me.spdDataModelSheet(0).SetValue(idx2, 1, chComboPara.ChName)
            Me.spdDataModelSheet(0).SetValue(idx2, 2, Me.datSocketTraySetup.SocketTable(idx2))
            If Me.datSocketTraySetup.SocketTable(idx2) > 0 Then
                Me.spdDataModelSheet(0).SetValue(idx2, 3, Me.datSocketTraySetup.SocketName(Me.datSocketTraySetup.SocketTable(idx2) - 1))
            Else
                Me.spdDataModelSheet(0).SetValue(idx2, 3, "")
                SetTextStyle(0, False, idx2, 3)

            End If
        Next

        ' Order matters: the connection is set first because its handler rebuilds cmbSocketNum's
        ' items, so the socket-count index set last exists. For example, 8 sockets gives index 8 /
        ' 4 - 1 = 1.
        Me.cmbSelConnection.SelectedIndex = datSocketTraySetup.SelectConnect
        Me.cmbModeSel.SelectedIndex = datSocketTraySetup.ModeSelect
        Me.cmbSocketNum.SelectedIndex = CInt(Me.datSocketTraySetup.SocketNumber / 4) - 1
    End Sub

    Private Sub SetComboItems()
        Dim index As Integer


        hd = ConstandDataReadDB("SocketTray_SelConnection")
        hd2 = ConstandDataReadDB("SocketTray_ModeSel")

        For index = 0 To UBound(hd)
            cmbSelConnection.Items.Add(hd(index))
        Next

        For index = 0 To UBound(hd2)
            cmbModeSel.Items.Add(hd2(index))
        Next

        ' The socket list must be built from the saved global data before SetSocketComboItems
        ' reads it, and it is capped by the current MaxSocketCnt.
        GetSocketComboList(False)
        SetChComboItems()
        SetSocketComboItems()

    End Sub

    Private Sub SetChComboItems()
        Dim htlist As ArrayList
        Dim hdlist As ArrayList
        Dim chlist As strChComboList
        Dim ht() As String
        Dim chcombos As ComboBoxCellType
        Dim style As StyleInfo
        Dim idx As Integer

        ' The channel lists are rebuilt first so the combo reflects the current channel use.
        GetChComboListAll()

        style = FpSpread1.NamedStyles.Find("ComboChannelNo")
        chcombos = CType(style.CellType, ComboBoxCellType)
        hdlist = New ArrayList()
        htlist = New ArrayList()
        ' With EditorValue set to ItemData, the cell stores the ItemData string rather than the
        ' displayed text.
        chcombos.EditorValue = EditorValue.ItemData

        ' Item 0 comes from the first hd3_a entry, with element 1 as the display text and element
        ' 2 as the data. Each usable channel then follows with its number as both text and data,
        ' so unused channels cannot be picked.
        ht = CType(hd3_a(0), String())
        hdlist.Add(ht(1))
        htlist.Add(ht(2))

        For idx = 0 To ChComboListFilter.Count - 1
            chlist = ChComboListFilter(idx)
            hdlist.Add(chlist.ChNo.ToString)
            htlist.Add(chlist.ChNo.ToString)
        Next

        chcombos.Items = CType(hdlist.ToArray(GetType(String)), String())
        chcombos.ItemData = CType(htlist.ToArray(GetType(String)), String())
    End Sub

    Private Sub SetSocketComboItems()
        Dim samplelist As ArrayList
        Dim samplelist2 As ArrayList
        Dim clist As strSocketComboList
        Dim sampletype() As String
        Dim samplecombos As ComboBoxCellType
        Dim style As StyleInfo
        Dim idx As Integer

        style = FpSpread1.NamedStyles.Find("ComboSocketNo")
        samplecombos = CType(style.CellType, ComboBoxCellType)
        samplelist = New ArrayList()
        samplelist2 = New ArrayList()
        samplecombos.EditorValue = EditorValue.ItemData

        sampletype = CType(hd3_a(0), String())
        samplelist.Add(sampletype(1))
        samplelist2.Add(sampletype(2))

        ' Unlike the channel combo, this lists every socket up to MaxSocketCnt, enabled or not,
        ' and CheckBeforeRegister later rejects disabled ones in mode 0.
        For idx = 0 To SocketCmbListAll.Count - 1
            clist = SocketCmbListAll(idx)
            samplelist.Add(SocketCmbListAll(idx).SocketNo.ToString)
            samplelist2.Add(SocketCmbListAll(idx).SocketNo.ToString)
        Next

        samplecombos.Items = CType(samplelist.ToArray(GetType(String)), String())
        samplecombos.ItemData = CType(samplelist2.ToArray(GetType(String)), String())


    End Sub

    Private Sub GetSocketComboList(ByVal bGetFromSpread As Boolean)
        Dim clist As strSocketComboList
        Dim clist_idx As Integer

        ' Both lists are rebuilt from scratch with at most min(24, MaxSocketCnt) sockets numbered
        ' from 1, so list index = socket number - 1.
        SocketCmbListAll.Clear()
        SocketCmbListFilter.Clear()
        For clist_idx = 0 To 23
            If clist_idx > (Me.MaxSocketCnt - 1) Then
                Exit For
            End If

            clist = New strSocketComboList()
            clist.SocketNo = clist_idx + 1

            If bGetFromSpread Then

                ' Reading from the sheet, an empty enable cell counts as disabled and an empty
                ' name cell as a blank name.
                If spdDataModelSheet(1).GetValue(clist_idx, 0) Is Nothing Then
                    clist.Enabeled = False
                Else
                    clist.Enabeled = Me.spdDataModelSheet(1).GetValue(clist_idx, 0)
                End If

                If spdDataModelSheet(1).GetValue(clist_idx, 2) Is Nothing Then
                    clist.SocketName = ""
                Else
                    clist.SocketName = Me.spdDataModelSheet(1).GetValue(clist_idx, 2)
                End If

            Else
                ' Reading from saved data, a socket is enabled only when its SocketPosSelTable
                ' flag is 1.
                clist.Enabeled = IIf(GL_System.Project(PIdx).Spindle(SIdx).SocketTraySetupData.SocketPosSelTable(clist_idx) = 1, True, False)
                clist.SocketName = GL_System.Project(PIdx).Spindle(SIdx).SocketTraySetupData.SocketName(clist_idx)

            End If

            SocketCmbListAll.Add(clist)

            If clist.Enabeled = True Then
                SocketCmbListFilter.Add(clist)
            End If
        Next
    End Sub

    Private Sub GetChComboListAll()
        Dim clist As strChComboList

        Dim idx2 As Integer

        ' Holds 99 entries in channel order. A channel with ChUse 1 gets its configured name and
        ' is MulitCh when iChannel is 1, otherwise Channel. All others are NoUse with no name and
        ' are left out of the filter list.
        ChComboListAll.Clear()
        ChComboListFilter.Clear()
        For idx2 = 0 To 98

            clist = New strChComboList()
            clist.ChNo = idx2 + 1
            If GL_System.Project(PIdx).Spindle(SIdx).ChUse(idx2) = 1 Then
                clist.ChName = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(idx2).CH01_CHANNEL_NAME
                If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(idx2).iChannel = 1 Then
                    clist.ChType = enmChannelType.MulitCh
                Else
                    clist.ChType = enmChannelType.Channel
                End If
            Else
                clist.ChName = ""
                clist.ChType = enmChannelType.NoUse
            End If

            ChComboListAll.Add(clist)
            If clist.ChType <> enmChannelType.NoUse Then
                ChComboListFilter.Add(clist)
            End If

        Next
    End Sub

    Private Sub MakeComboSocketNum()
        Dim idx As Integer

        ' Connection index 0 allows 24 sockets and any other index allows 8. Items step by 4, so
        ' 24 gives the six items "4" to "24" and 8 gives "4","8"; item i always means (i + 1) * 4
        ' sockets.
        Me.cmbSocketNum.Items.Clear()

        If Me.cmbSelConnection.SelectedIndex = 0 Then
            MaxSocketCnt = 24
        Else
            MaxSocketCnt = 8
        End If

        For idx = 4 To MaxSocketCnt Step 4
            Me.cmbSocketNum.Items.Add(idx.ToString)
        Next
    End Sub
    '
    '                    END OF PRIVATE/FRIEND 領域宣言
    '#######################################################

    '#######################################################
    '
    '                       SUB/FUNCTION領域
    '

    Private Sub cmbSocketNum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSocketNum.SelectedIndexChanged
        Dim idx As Integer
        Dim LastRow As Integer = Me.FpSpread1_shChCallMode.RowCount - 1
        Dim SocketCmbListCnt As Integer
        Dim nSocketNo As Integer

        ' Converts the index to a count, so index 2 gives 12 sockets.
        MaxSocketCnt = (Me.cmbSocketNum.SelectedIndex + 1) * 4

        ' Rows past the count are unchecked, and rows inside it that were hidden until now are
        ' checked, so sockets revealed by a larger count start out enabled.
        For idx = 0 To Me.FpSpread1_shChCallMode.RowCount - 1
            If idx > (Me.MaxSocketCnt - 1) Then
                Me.spdDataModelSheet(1).SetValue(idx, 0, False)
            Else
                If ((FpSpread1_shChCallMode.Rows(idx).Visible = False)) Then
                    Me.spdDataModelSheet(1).SetValue(idx, 0, True)
                End If
            End If
        Next

        Me.FpSpread1_shChCallMode.Rows(0, Me.MaxSocketCnt - 1).Visible = True
        Me.FpSpread1_shChCallMode.Rows(Me.MaxSocketCnt, LastRow).Visible = False

        ' The old list size is kept before the list is rebuilt from the sheet, so that a shrinking
        ' count can be detected.
        SocketCmbListCnt = Me.SocketCmbListAll.Count
        Me.GetSocketComboList(True)

        ' When the count did not grow, channel rows that point at a socket past the new list are
        ' reset to 0 and passed to ChangeSpreadFont. For example, going from 16 to 8 sockets
        ' clears socket 12.
        If SocketCmbListCnt >= Me.MaxSocketCnt Then
            For idx = 0 To Me.FpSpread1_shSelSocketMode.RowCount - 1
                Integer.TryParse(Me.spdDataModelSheet(0).GetValue(idx, 2).ToString, nSocketNo)

                If Me.SocketCmbListAll.Count < nSocketNo Then
                    Me.spdDataModelSheet(0).SetValue(idx, 2, 0)
                    ChangeSpreadFont(0, idx, 2, True)

                End If

            Next
        End If

        ' Refreshes the socket combo style so it offers only the new socket range.
        SetSocketComboItems()

        ChangeFont(sender)
    End Sub

    Private Sub ChangeFont(ByVal sender As Object)
        Dim cmbSender As ComboBox
        Dim fnt As Font
        If True = TypeOf sender Is ComboBox Then
            cmbSender = CType(sender, ComboBox)
            ' Bold marks a selection that differs from the saved one in Tag, so Tag must have been
            ' set by SetTagPrevData before this runs.
            If cmbSender.Tag.ToString = cmbSender.SelectedIndex.ToString Then
                fnt = New Font(cmbSender.Font, FontStyle.Regular)
            Else
                fnt = New Font(cmbSender.Font, FontStyle.Bold)
            End If
            Dim oldFnt As Font = cmbSender.Font
            cmbSender.Font = fnt
            ' The replaced font is disposed unless it is the parent's font object, which the combo
            ' shares while it has no font of its own.
            If cmbSender.Parent IsNot Nothing AndAlso oldFnt IsNot cmbSender.Parent.Font Then
                oldFnt.Dispose()
            End If
        End If
    End Sub

    Private Sub cmbSelConnection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelConnection.SelectedIndexChanged
        Dim nSocketMode As Boolean = False

        ' Connection 0 allows 24 sockets and shows row 7, while other connections allow 8 and hide
        ' row 7.
        If Me.cmbSelConnection.SelectedIndex = 0 Then
            MaxSocketCnt = 24
            nSocketMode = True
        Else
            MaxSocketCnt = 8
        End If

        Me.FpSpread1_shChCallMode.Rows(7, 7).Visible = nSocketMode

        ' Rebuilding the socket-count items clears the current selection, so a count has to be
        ' chosen again.
        MakeComboSocketNum()

        ChangeFont(sender)

    End Sub

    Private Sub cmbModeSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbModeSel.SelectedIndexChanged

        ' Mode 0 works on sheet 0 with tabs shown as needed. Modes 1 and 2 switch to sheet 1 with
        ' tabs always shown, and only mode 1 shows columns 3 and 4 of sheet 1.
        Select Case cmbModeSel.SelectedIndex
            Case 1
                Me.FpSpread1.ActiveSheetIndex = 1
                Me.FpSpread1.TabStripPolicy = TabStripPolicy.Always
                FpSpread1.Sheets(1).Columns(3).Visible = True
                FpSpread1.Sheets(1).Columns(4).Visible = True
            Case 0
                Me.FpSpread1.ActiveSheetIndex = 0
                Me.FpSpread1.TabStripPolicy = TabStripPolicy.AsNeeded
                FpSpread1.Sheets(1).Columns(3).Visible = False
                FpSpread1.Sheets(1).Columns(4).Visible = False
            Case 2
                Me.FpSpread1.ActiveSheetIndex = 1
                Me.FpSpread1.TabStripPolicy = TabStripPolicy.Always
                FpSpread1.Sheets(1).Columns(3).Visible = False
                FpSpread1.Sheets(1).Columns(4).Visible = False
        End Select

        ' Saved so that leaving monitoring returns to the sheet this mode chose.
        BkActiveSheetIdx = Me.FpSpread1.ActiveSheetIndex
        ChangeFont(sender)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim chk_result As enmChkResult
        Dim idx As Integer

        ' Nothing is saved unless the confirmation is accepted and the check passes, and a failed
        ' check shows its result code as the message.
        If gMsgOut(43, "") = MsgBoxResult.No Then
            Exit Sub
        End If

        chk_result = CheckBeforeRegister()
        If chk_result <> enmChkResult.CheckOk Then
            gMsgOut(chk_result, "")
            Exit Sub
        End If


        Me.datSocketTraySetup.SelectConnect = Me.cmbSelConnection.SelectedIndex
        ' The socket count is rebuilt from the combo index, so index 1 gives 8.
        Me.datSocketTraySetup.SocketNumber = (Me.cmbSocketNum.SelectedIndex + 1) * 4
        Me.datSocketTraySetup.ModeSelect = Me.cmbModeSel.SelectedIndex

        Me.datSocketTraySetup.UpdateSysInfo = 1

        ' All 24 socket rows are read back, hidden ones included, and a missing name keeps the
        ' stored name.
        For idx = 0 To 23
            If Me.spdDataModelSheet(1).GetValue(idx, 0) Then
                Me.datSocketTraySetup.SocketPosSelTable(idx) = 1
            Else
                Me.datSocketTraySetup.SocketPosSelTable(idx) = 0
            End If
            If Me.spdDataModelSheet(1).GetValue(idx, 2) IsNot Nothing Then
                Me.datSocketTraySetup.SocketName(idx) = Me.spdDataModelSheet(1).GetValue(idx, 2).ToString
            End If

        Next

        ' Only the table for the chosen mode is read back: mode 1 reads channel numbers for the
        ' first MaxSocketCnt sockets, and other modes read socket numbers for all 99 channels. A
        ' cell that does not parse leaves 0, since TryParse sets its output to 0 on failure.
        If Me.datSocketTraySetup.ModeSelect = 1 Then
            For idx = 0 To MaxSocketCnt - 1
                Integer.TryParse(Me.spdDataModelSheet(1).GetValue(idx, 3).ToString, Me.datSocketTraySetup.ChannelTable(idx))
            Next

        Else
            For idx = 0 To 98
                Integer.TryParse(Me.spdDataModelSheet(0).GetValue(idx, 2).ToString, Me.datSocketTraySetup.SocketTable(idx))
            Next
        End If


        Me.datSocketTraySetup.UpdatePara = 1

        ' Places the edited data in the global entry for the current project and spindle.
        GL_System.Project(PIdx).Spindle(SIdx).SocketTraySetupData = Me.datSocketTraySetup

        Me.bSpreadChanged = False

    End Sub

    Private Function CheckBeforeRegister() As enmChkResult
        Dim nSelCnt As Integer
        Dim nSelActive As Integer
        Dim sock_idx As Integer
        Dim ch_idx As Integer
        Dim nSelSocketNo As Integer

        nSelCnt = 0
        ' Counts the socket rows within MaxSocketCnt whose enable cell parses as the integer 1.
        For sock_idx = 0 To MaxSocketCnt - 1
            nSelActive = 0
            Integer.TryParse(Me.spdDataModelSheet(1).GetValue(sock_idx, 0).ToString, nSelActive)
            If nSelActive = 1 Then
                nSelCnt = nSelCnt + 1
            End If

        Next

        If nSelCnt > 1 Then

        End If

        'ソケット選択モードのとき、選択可能なｿｹｯﾄであるか。
        If Me.cmbModeSel.SelectedIndex = 0 Then
            ' In socket-selection mode, each channel's socket number above 0 indexes
            ' SocketCmbListAll as number - 1, and the first one that points at a disabled socket
            ' returns SelUnusedCh.
            For ch_idx = 0 To 98
                nSelSocketNo = 0
                Integer.TryParse(Me.spdDataModelSheet(0).GetValue(ch_idx, 2).ToString, nSelSocketNo)
                If nSelSocketNo > 0 Then
                    If Me.SocketCmbListAll(nSelSocketNo - 1).Enabeled = False Then
                        Return (enmChkResult.SelUnusedCh)
                    End If
                End If

            Next
        End If

        Return enmChkResult.CheckOk
    End Function


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '
    '                   END OF SUB/FUNCTION領域
    '#######################################################

End Class
