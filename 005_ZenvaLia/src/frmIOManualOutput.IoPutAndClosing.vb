' Fills four grids for manual I/O checking: virtual input and output names with ON/OFF state
' cells, and controller input and output assignments flattened into tblCtlIn/tblCtlOut. The fill
' routines and the on/off painters must follow the same row rules, because grid rows are compacted
' (skipped signals and table slots 18–19 get no row) while the switch tables stay indexed by
' signal or slot. swEnable locks or unlocks the clickable state column as monitoring starts and
' stops, and the ButtonClicked handlers write requests into vInSw/ctlInSw. Timer1_Tick refreshes
' whichever tab is shown. The closing handlers block closing while Cancel_Button is disabled and
' tear down the thread, timer and port.
Imports ZenvaLia.Models

Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are packed: a skipped signal takes no row, so sheet row and signal index differ, and
    ''' the row header shows the 1-based signal number. Example: if signal 1 is skipped, rows 0 and
    ''' 1 get headers 1 and 3.
    ''' </summary>
    Private Sub vIoPut()
        Dim i, iRow As Integer
        Dim spreadDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim spMdl As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        '入力名称表示
        iRow = 0
        ' _VIO_NOTUSE entries are always skipped; _VIO_NOTUSE_INCLUDE_Ver13_16 entries are skipped
        ' only when the project's isFileVer is below 3.
        For i = 0 To geoSTR_VIO_IN.Length - 1
            If geoSTR_VIO_IN(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE Then
                Continue For
            ElseIf geoSTR_VIO_IN(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE_INCLUDE_Ver13_16 Then
                If GL_System.Project(PIdx).isFileVer < 3 Then Continue For
            End If
            With FpSpread_VirtualIN
                spreadDataModel = .Models.Data
                .RowHeader.Cells(iRow, 0).Text = i + 1
                spreadDataModel.SetValue(iRow, 0, geoSTR_VIO_IN(i).sName)
            End With
            iRow = iRow + 1
        Next
        '出力名称表示
        Dim Md As ModelFunctionLimit = ModelFunctionLimit.GetInstance()
        iRow = 0
        For i = 0 To geoSTR_VIO_OUT.Length - 1
            If geoSTR_VIO_OUT(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE Then
                Continue For
            ElseIf geoSTR_VIO_OUT(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE_INCLUDE_Ver13_16 Then
                If GL_System.Project(PIdx).isFileVer < 3 Then Continue For
            End If
            '#4229
            If Not Md.ModeInspectionTorque OrElse Not isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
                ' The nine output signals 240–248 inclusive are hidden unless ModeInspectionTorque
                ' is on and isLiteMoreVer14 also holds for this project.
                If i >= 240 And i <= 248 Then  'CNT1_LEDNO
                    Continue For
                End If
            End If
            With FpSpread_VirtualOUT
                spMdl = .Models.Data
                .RowHeader.Cells(iRow, 0).Text = i + 1
                spMdl.SetValue(iRow, 0, geoSTR_VIO_OUT(i).sName)
            End With
            iRow = iRow + 1
        Next

        '仮想入力の表示
        iRow = 0
        ' The state loops repeat the name loops' filters exactly, so iRow lands on the same row as
        ' the name; if the filters differed, colors would be painted beside the wrong signal
        ' names.
        For i = 0 To geoSTR_VIO_IN.Length - 1
            If geoSTR_VIO_IN(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE Then
                Continue For
            ElseIf geoSTR_VIO_IN(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE_INCLUDE_Ver13_16 Then
                If GL_System.Project(PIdx).isFileVer < 3 Then Continue For
            End If
            ' A col argument of 2 is below 3, so this targets FpSpread_VirtualIN; sw 0 paints
            ' OffColor and stores 1.
            vIoOnOff(2, iRow, 0)
            iRow += 1
        Next

        '仮想出力の表示クリア
        iRow = 0
        For i = 0 To geoSTR_VIO_OUT.Length - 1
            If geoSTR_VIO_OUT(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE Then
                Continue For
            ElseIf geoSTR_VIO_OUT(i).iNotUsed = VIO_NOTUSE_SIGNAL._VIO_NOTUSE_INCLUDE_Ver13_16 Then
                If GL_System.Project(PIdx).isFileVer < 3 Then Continue For
            End If
            '#4229
            If Not Md.ModeInspectionTorque OrElse Not isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
                If i >= 240 And i <= 248 Then  'CNT1_LEDNO
                    Continue For
                End If
            End If
            ' A col argument of 5 selects FpSpread_VirtualOUT; every shown output row starts in
            ' the Off state.
            vIoOnOff(5, iRow, 0)
            iRow += 1
        Next

    End Sub

    ' 色をONOFF表示
    Private Sub vIoOnOff(ByVal col As Integer, ByVal row As Integer, ByVal sw As Integer)
        Dim xSheet As FarPoint.Win.Spread.SheetView
        Dim spreadDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim spreadStyleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim styInfo As FarPoint.Win.Spread.StyleInfo

        '出力画面
        If col < 3 Then
            xSheet = FpSpread_VirtualIN
        Else
            xSheet = FpSpread_VirtualOUT
        End If

        col = 1
        With xSheet
            spreadDataModel = .Models.Data
            spreadStyleModel = .Models.Style
            ' The composite style merges the inherited styles; changing its BackColor and writing
            ' it back with SetDirectInfo makes it the cell's own style.
            styInfo = spreadStyleModel.GetCompositeInfo(row, col, 0, Nothing)
            If sw = 1 Then
                If startOn = False Then
                    If .Cells(row, col).BackColor = OnColor Then Exit Sub
                End If
                Dim val As Integer = 0
                styInfo.BackColor = OnColor
                spreadDataModel.SetValue(row, col, val)
                spreadStyleModel.SetDirectInfo(row, col, styInfo)
            Else
                Dim val As Integer = 1
                styInfo.BackColor = OffColor
                spreadDataModel.SetValue(row, col, val)
                spreadStyleModel.SetDirectInfo(row, col, styInfo)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Flattens the assignment arrays into 69 slots (0–68). Input: 0–15 CNTIN, 16–19 EXIN, 20–35
    ''' RMIN, 36–41 TCU_IN, 42–65 TCU_EXIN, 66–68 TCU_SW1. Output: 0–15 CNTOUT, 16–17 RY, 20–35
    ''' RMOUT, 36–41, 42–65, 66–68; this method never writes slots 18 and 19.
    ''' </summary>
    Private Sub ctlIoPut(ByRef io As STR_IOASSIGN)
        Dim i, iCol, iRow As Integer
        Dim spreadDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim spMdl As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        For i = 0 To 15
            tblCtlIn(i) = io.IO_ALLOCATION_CNTIN01(i)
        Next
        For i = 0 To 3
            tblCtlIn(16 + i) = io.IO_ALLOCATION_EXIN01(i)
        Next
        For i = 0 To 15
            tblCtlIn(20 + i) = io.IO_ALLOCATION_RMIN01(i)
        Next
        For i = 0 To 5
            tblCtlIn(36 + i) = io.IO_ALLOCATION_TCU_IN01(i)
        Next
        For i = 0 To 23
            tblCtlIn(42 + i) = io.IO_ALLOCATION_TCU_EXIN01(i)
        Next
        For i = 0 To 2
            tblCtlIn(66 + i) = io.IO_ALLOCATION_TCU_SW1(i)
        Next

        For i = 0 To 15
            tblCtlOut(i) = io.IO_ALLOCATION_CNTOUT01(i)
        Next
        For i = 0 To 1
            tblCtlOut(16 + i) = io.IO_ALLOCATION_RY01(i)
        Next
        For i = 0 To 15
            tblCtlOut(20 + i) = io.IO_ALLOCATION_RMOUT01(i)
        Next
        For i = 0 To 5
            tblCtlOut(36 + i) = io.IO_ALLOCATION_TCU_OUT01(i)
        Next
        For i = 0 To 23
            tblCtlOut(42 + i) = io.IO_ALLOCATION_TCU_EXOUT01(i)
        Next
        For i = 0 To 2
            tblCtlOut(66 + i) = io.IO_ALLOCATION_TCU_LED1(i)
        Next

        '入力名称表示
        With FpSpread_CtlIN
            spreadDataModel = .Models.Data
            ' Group captions go on each group's first row, matching the slot layout filled above.
            .RowHeader.Cells(0, 0).Value = hd_2(0)
            .RowHeader.Cells(16, 0).Value = hd_2(1)
            .RowHeader.Cells(20, 0).Value = hd_2(2)
            .RowHeader.Cells(36, 0).Value = hd_2(3)
            .RowHeader.Cells(42, 0).Value = hd_2(4)
            .RowHeader.Cells(66, 0).Value = hd_2(5)
            iCol = 0
            For i = 0 To 68
                If tblCtlIn(i) <> 0 Then
                    ' A zero slot means unassigned and shows ghd_VIO_IN(0); a nonzero value is
                    ' looked up through GetVirtualSignalName with kind 0 for inputs.
                    spreadDataModel.SetValue(i, iCol, GetVirtualSignalName(0, tblCtlIn(i)))
                Else
                    spreadDataModel.SetValue(i, iCol, ghd_VIO_IN(0))
                End If
            Next
        End With

        '出力名称表示
        With FpSpread_CtlOUT
            spMdl = .Models.Data
            ' The output sheet has no rows for slots 18–19, so captions after the RY group sit two
            ' rows higher (slot 20 → row 18, 36 → 34, 42 → 40, 66 → 64); an "&" in a caption
            ' becomes a line break.
            .RowHeader.Cells(0, 0).Value = hd2_2(0)
            .RowHeader.Cells(16, 0).Value = hd2_2(1).Replace("&", vbCrLf)
            .RowHeader.Cells(18, 0).Value = hd2_2(2)
            .RowHeader.Cells(34, 0).Value = hd2_2(3).Replace("&", vbCrLf)
            .RowHeader.Cells(40, 0).Value = hd2_2(4)
            .RowHeader.Cells(64, 0).Value = hd2_2(5)
            iRow = 0
            For i = 0 To 68
                ' Skipping slots 18 and 19 packs the rows, so slot 20 is written to row 18 and
                ' slot 68 to row 66.
                If i = 18 Or i = 19 Then Continue For
                If tblCtlOut(i) <> 0 Then
                    spMdl.SetValue(iRow, 0, GetVirtualSignalName(1, tblCtlOut(i)))
                Else
                    spMdl.SetValue(iRow, 0, ghd_VIO_OUT(0))
                End If
                iRow += 1
            Next
        End With

        '入力の表示
        For i = 0 To 68
            ' A col argument of 2 is below 4, so this targets FpSpread_CtlIN, where row equals
            ' slot.
            ctlIoOnOff(2, i, 0)
        Next

        '出力の表示クリア
        For i = 0 To 68
            ' Callers pass the slot index, not the sheet row; ctlIoOnOff itself subtracts 2 for
            ' slots from 20 upward.
            If i = 18 Or i = 19 Then Continue For
            ctlIoOnOff(6, i, 0)
        Next
    End Sub

    ' 色をONOFF表示
    Private Sub ctlIoOnOff(ByVal col As Integer, ByVal row As Integer, ByVal sw As Integer)
        Dim xSheet As FarPoint.Win.Spread.SheetView
        Dim spreadDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim spreadStyleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim styInfo As FarPoint.Win.Spread.StyleInfo

        If col < 4 Then
            xSheet = FpSpread_CtlIN
        Else
            xSheet = FpSpread_CtlOUT
            ' Example: slot 20 → row 18 and slot 68 → row 66; slots 16–17 keep their rows.
            If row >= 20 Then row = row - 2
        End If

        col = 1
        With xSheet
            spreadDataModel = .Models.Data
            spreadStyleModel = .Models.Style
            styInfo = spreadStyleModel.GetCompositeInfo(row, col, 0, Nothing)
            If sw = 1 Then
                If startOn = False Then
                    If .Cells(row, col).BackColor = OnColor Then Exit Sub
                End If
                Dim val As Integer = 0
                styInfo.BackColor = OnColor
                spreadDataModel.SetValue(row, col, val)
                spreadStyleModel.SetDirectInfo(row, col, styInfo)
            Else
                If startOn = False Then
                    If .Cells(row, col).BackColor = OffColor Then Exit Sub
                End If
                Dim val As Integer = 1
                styInfo.BackColor = OffColor
                spreadDataModel.SetValue(row, col, val)
                spreadStyleModel.SetDirectInfo(row, col, styInfo)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads the method name seven frames up the stack. When that is DefFrameProc and the form has
    ''' a parent form, closing is allowed without the check below. The result depends on the exact
    ''' depth of the call chain.
    ''' </summary>
    Private Sub frmIOManualOutput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim stackTrace As Diagnostics.StackTrace = New Diagnostics.StackTrace(True)
        Dim MyMethodName As String = stackTrace.GetFrame(7).GetMethod.Name()

        If MyMethodName = "DefFrameProc" Then
            If Me.ParentForm IsNot Nothing Then
                Exit Sub
            End If
        End If

        ' An empty Then branch means closing proceeds. moniStsDisp(1) disables Cancel_Button, so
        ' outside the parent-frame case the form cannot close during monitoring unless
        ' GL_CloseFlag is set.
        If Cancel_Button.Enabled = True Or GL_CloseFlag = True Then
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Join after Abort waits until the worker has ended before the timer and port are torn down.
    ''' </summary>
    Private Sub frmIOManualOutput_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' スレッド停止
        If GL_ThreadSw = 1 Then
            ThreadP(0).Abort()
            ThreadP(0).Join()
        End If

        ' If the timer is already stopped, only the flag is reset. Otherwise the timer is stopped
        ' first so no tick runs against the closed port, then the blink and ButtonEn are restored.
        If timerFlag = True Then
            '#5592
            If Timer1.Enabled = False Then
                timerFlag = False
            Else
                Timer1.Enabled = False
                timerFlag = False
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonEn.Enabled = True
            End If
        End If
        ' Clearing this flag on the spindle marks the form as no longer open.
        GL_System.Project(PIdx).Spindle(SIdx).frmIOManualOutput_Flag = False
        gFrmPosSize(Me, 1, 0, -1)
    End Sub
    ''' <summary>
    ''' Runs only when strRemoteIOMount is "0". It grays and unfocuses every column of a 17-row
    ''' inclusive block in each controller sheet. The output block starts two rows earlier because
    ''' that sheet lacks rows for slots 18–19.
    ''' </summary>
    Private Sub setRemoteIOBackColor()
        If GL_System.Project(PIdx).Spindle(SIdx).SysInfo.strRemoteIOMount = "0" Then
            Dim spreadStyleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
            Dim styInfo As FarPoint.Win.Spread.StyleInfo
            With FpSpread_CtlIN
                spreadStyleModel = .Models.Style
                For i As Integer = RemoteIO_ManualOutput_SheetCtl To RemoteIO_ManualOutput_SheetCtl + 16
                    For j As Integer = 0 To .ColumnCount - 1
                        styInfo = spreadStyleModel.GetCompositeInfo(i, j, 0, Nothing)
                        styInfo.BackColor = Color.LightGray
                        styInfo.CanFocus = False
                        spreadStyleModel.SetDirectInfo(i, j, styInfo)
                    Next
                Next
            End With
            With FpSpread_CtlOUT
                spreadStyleModel = .Models.Style
                For i As Integer = RemoteIO_ManualOutput_SheetCtl - 2 To RemoteIO_ManualOutput_SheetCtl - 2 + 16
                    For j As Integer = 0 To .ColumnCount - 1
                        styInfo = spreadStyleModel.GetCompositeInfo(i, j, 0, Nothing)
                        styInfo.BackColor = Color.LightGray
                        styInfo.CanFocus = False
                        spreadStyleModel.SetDirectInfo(i, j, styInfo)
                    Next
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' When sw is 1 or monitoring is off, the state column of all four sheets becomes unfocusable
    ''' and locked. Otherwise only FpSpread_CtlOUT is set row by row and FpSpread_VirtualIN by
    ''' VFlag; CtlIN and VirtualOUT are left as they are.
    ''' </summary>
    Private Sub swEnable(ByVal sw As Integer)
        Dim enSw As Boolean
        Dim idx As Integer
        Dim spreadStyleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim styInfo As FarPoint.Win.Spread.StyleInfo

        If sw = 1 Or timerFlag = False Then
            '入力スプレッド選択許可
            With FpSpread_CtlIN
                spreadStyleModel = .Models.Style
                For i As Integer = 0 To .RowCount - 1
                    styInfo = spreadStyleModel.GetCompositeInfo(i, 1, 0, Nothing)
                    styInfo.CanFocus = False
                    ' Locked follows the inverse of CanFocus, so a cell that cannot be focused
                    ' also cannot be edited.
                    styInfo.Locked = Not styInfo.CanFocus
                    spreadStyleModel.SetDirectInfo(i, 1, styInfo)
                Next
            End With
            '出力スプレッド選択許可
            With FpSpread_CtlOUT
                spreadStyleModel = .Models.Style
                For i As Integer = 0 To .RowCount - 1
                    styInfo = spreadStyleModel.GetCompositeInfo(i, 1, 0, Nothing)
                    styInfo.CanFocus = False
                    styInfo.Locked = Not styInfo.CanFocus
                    spreadStyleModel.SetDirectInfo(i, 1, styInfo)
                Next
            End With

            '仮想入力スプレッド選択許可
            With FpSpread_VirtualIN
                spreadStyleModel = .Models.Style
                For i As Integer = 0 To .RowCount - 1
                    styInfo = spreadStyleModel.GetCompositeInfo(i, 1, 0, Nothing)
                    styInfo.CanFocus = False
                    styInfo.Locked = Not styInfo.CanFocus
                    spreadStyleModel.SetDirectInfo(i, 1, styInfo)
                Next
            End With
            '仮想出力スプレッド選択許可
            With FpSpread_VirtualOUT
                spreadStyleModel = .Models.Style
                For i As Integer = 0 To .RowCount - 1
                    styInfo = spreadStyleModel.GetCompositeInfo(i, 1, 0, Nothing)
                    styInfo.CanFocus = False
                    styInfo.Locked = Not styInfo.CanFocus
                    spreadStyleModel.SetDirectInfo(i, 1, styInfo)
                Next
            End With
        Else
            '出力スプレッドの選択制御
            With FpSpread_CtlOUT
                spreadStyleModel = .Models.Style
                idx = 0
                For i As Integer = 0 To .RowCount - 1
                    enSw = True
                    Dim isThisRemoteIO As Boolean
                    If GL_System.Project(PIdx).Spindle(SIdx).SysInfo.strRemoteIOMount = "0" _
                        AndAlso i >= RemoteIO_ManualOutput_SheetCtl - 2 Then
                        isThisRemoteIO = True
                    Else
                        isThisRemoteIO = False
                    End If
                    ' With the remote block unmounted, rows from RemoteIO_ManualOutput_SheetCtl -
                    ' 2 through that value + 14 inclusive are disabled.
                    If isThisRemoteIO And i <= RemoteIO_ManualOutput_SheetCtl - 2 + 16 Then
                        enSw = False
                    End If

                    ' Converts a sheet row to a slot with the same +2 shift used in
                    ' FpSpreadCtlOUT_ButtonClicked, so a row whose slot is unassigned (zero)
                    ' cannot be clicked.
                    idx = i
                    If i >= RemoteIO_ManualOutput_SheetCtl - 2 Then idx += 2
                    If tblCtlOut(idx) = 0 Then enSw = False
                    styInfo = spreadStyleModel.GetCompositeInfo(i, 1, 0, Nothing)
                    styInfo.CanFocus = enSw
                    styInfo.Locked = Not styInfo.CanFocus
                    spreadStyleModel.SetDirectInfo(i, 1, styInfo)
                Next
            End With
            '仮想出力スプレッドの選択許可
            If VFlag = 1 Then       '入力(仮想)がON設定許可
                With FpSpread_VirtualIN
                    spreadStyleModel = .Models.Style
                    For i As Integer = 0 To .RowCount - 1
                        styInfo = spreadStyleModel.GetCompositeInfo(i, 1, 0, Nothing)
                        styInfo.CanFocus = True
                        styInfo.Locked = Not styInfo.CanFocus
                        spreadStyleModel.SetDirectInfo(i, 1, styInfo)
                    Next
                End With
            Else                    '入力(仮想)がON設定禁止
                With FpSpread_VirtualIN
                    spreadStyleModel = .Models.Style
                    For i As Integer = 0 To .RowCount - 1
                        styInfo = spreadStyleModel.GetCompositeInfo(i, 1, 0, Nothing)
                        styInfo.CanFocus = False
                        styInfo.Locked = Not styInfo.CanFocus
                        spreadStyleModel.SetDirectInfo(i, 1, styInfo)
                    Next
                End With

            End If
        End If
    End Sub
    ''' <summary>
    ''' sw 0 ends monitoring: it clears the label, stops the blink and re-enables start and cancel,
    ''' which again allows FormClosing to close the form. Any other value disables start, cancel and
    ''' GroupBox1.
    ''' </summary>
    Private Sub moniStsDisp(ByVal sw As Integer)
        If sw = 0 Then      'モニタ停止処理
            LabelMoni.Text = ""
            LabelMoniCol.StopBlink()
            ButtonSt.Enabled = True
            Cancel_Button.Enabled = True
            Call testModeDisp(svSw)
        Else                'モニタスタート処理
            ButtonSt.Enabled = False
            Cancel_Button.Enabled = False
            GroupBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Closing goes through frmIOManualOutput_FormClosing, which allows it because Cancel_Button is
    ''' enabled when it can be clicked.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only during monitoring and only on the state column. It maps the row back to a slot
    ''' (rows at or past RemoteIO_ManualOutput_SheetCtl - 2 add 2) and records 1 in ctlInSw when the
    ''' cell value is 0, else 2.
    ''' </summary>
    Private Sub FpSpreadCtlOUT_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpreadCtlOUT.ButtonClicked
        Dim idx, row, col As Integer
        Dim xSheet As FarPoint.Win.Spread.SheetView

        row = e.Row
        col = e.Column
        xSheet = DirectCast(sender, FarPoint.Win.Spread.FpSpread).ActiveSheet
        If timerFlag = True AndAlso col = 1 Then
            idx = row
            If idx >= RemoteIO_ManualOutput_SheetCtl - 2 Then idx += 2
            ctlInSw(idx) = IIf(xSheet.Cells(row, col).Value = 0, 1, 2)
        End If
    End Sub
    ''' <summary>
    ''' Same request encoding as the controller handler, but vInSw is indexed by the packed sheet
    ''' row, not by the virtual signal index.
    ''' </summary>
    Private Sub FpSpreadVirtualIN_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpreadVirtualIN.ButtonClicked
        Dim row, col As Integer
        Dim xSheet As FarPoint.Win.Spread.SheetView

        row = e.Row
        col = e.Column
        xSheet = CType(sender, FarPoint.Win.Spread.FpSpread).ActiveSheet
        If timerFlag = True AndAlso col = 1 Then
            vInSw(row) = IIf(xSheet.Cells(row, col).Value = 0, 1, 2)
        End If
    End Sub

    ''' <summary>
    ''' Linear scan of column 0 that returns the first row whose value equals ItemName, or -1 when
    ''' there is no match or no rows.
    ''' </summary>
    Private Function SearchSpreadItemLine(ByVal Sheet As FarPoint.Win.Spread.SheetView, ByVal ItemName As String) As Integer
        Dim row As Integer
        With Sheet
            For row = 0 To .RowCount - 1
                If .GetValue(row, 0) = ItemName Then
                    Return row
                End If
            Next
        End With
        Return -1
    End Function

    ''' <summary>
    ''' Does nothing while GL_ThreadSw is 0. Tabs 0 and 1 share one refresh, tabs 2–4 each have
    ''' their own, and any other tab index refreshes nothing.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If GL_ThreadSw = 0 Then Return
            If TabControlIO.SelectedIndex = 0 Or TabControlIO.SelectedIndex = 1 Then
                DispTreadDataIO()
            ElseIf TabControlIO.SelectedIndex = 2 Then
                DispTreadDataVIN()
            ElseIf TabControlIO.SelectedIndex = 3 Then
                DispTreadDataFieldIN()
            ElseIf TabControlIO.SelectedIndex = 4 Then
                DispTreadDataFieldOUT()
            End If
        Catch ex As Exception
            ' Any refresh failure ends monitoring entirely: it resets the thread request state,
            ' closes the port and restores the buttons through moniStsDisp(0).
            gMsgOut(MsgEvent.CommonErr, "")
            ThreadTimerMode = 0
            timerFlag = False
            ThreadReq = 0
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
            ButtonEn.Enabled = True
            moniStsDisp(0)
            Application.DoEvents()
            ' Restores layout on both fieldbus grids, which a refresh interrupted partway may have
            ' left suspended.
            FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
            FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)
        End Try
    End Sub

End Class
