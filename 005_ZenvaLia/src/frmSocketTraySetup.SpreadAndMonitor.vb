' Edits how sockets are assigned to channels using two linked spread sheets, and runs a live
' socket tray monitor against the device. Sheet 0 lists channels with their chosen socket. Sheet 1
' lists sockets with their chosen channel and three monitor columns. The CellChanged handlers copy
' socket names between the sheets, detaching themselves while they write. The monitor splits work
' between Timer1 and a background loop that share ThreadReq, ThreadTimerMode, hnrSTrayMon and the
' LED arrays: the timer asks for a read, the loop talks to the device and reports ReadOk or
' IsError, and the timer paints the result.
Option Strict On
Imports System.Threading.Thread
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Partial Public Class frmSocketTraySetup
    Inherits System.Windows.Forms.Form

    Private Structure strSocketComboList                                '20140205
        Dim Enabeled As Boolean
        Dim SocketNo As Integer
        Dim SocketName As String
    End Structure

    Private Structure strChComboList
        Dim ChNo As Integer
        Dim ChName As String
        Dim ChType As enmChannelType
    End Structure

    Public Enum enmChannelType
        NoUse = 0
        Channel = 1
        MulitCh = 2
        Other = -1
    End Enum

    Private Enum enmChkResult
        CheckOk = 0
        SelUnusedCh = 213
        EnableSocketLow = 214
    End Enum

    Public Enum enmModeSel                                      ' Mode Select
        SelSocket = 0
        ChCall
        OpenProtocol
    End Enum

    ''' <summary>
    ''' Column indexes of sheet 1, the per-socket sheet, used with spdDataModelSheet(1) and index 1
    ''' throughout.
    ''' </summary>
    Private Enum enmColChCallMode                               ' Channel Call Mode
        SocketEnabled = 0
        SocketNo
        SocketName
        SetChNo
        SetChName
        MoniProximity
        MoniRedLed
        MoniGreenLed
    End Enum

    ''' <summary>
    ''' Column indexes of sheet 0, the per-channel sheet, used with spdDataModelSheet(0) and index
    ''' 0.
    ''' </summary>
    Private Enum enmColSelSocketMode                            ' Select Socket Mode
        ChNo = 0
        ChName
        SetSocketNo
        SetSocketName
    End Enum

    Private Enum enmSelConnection
        Net = 0
        Remote = 1
    End Enum

    Private Sub frmSocketTraySetup_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unsaved edits bring up message 44 unless GL_CloseFlag is set; any answer other than Yes
        ' cancels the close and leaves the spindle flag and saved position untouched.
        If IsChangedItem() = True And GL_CloseFlag = False Then
            If gMsgOut(44, "") <> DialogResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Reached only when the form really closes: clears the spindle's open flag, then stores
        ' the form's position and size.
        GL_System.Project(PIdx).Spindle(SIdx).frmSocketTraySetup_Flag = False
        Call gFrmPosSize(Me, 1, 0, -1)
    End Sub

    Private Sub frmSocketTraySetup_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Errors from Abort and Join are swallowed so closing goes on even if the thread is not
        ' running.
        If GL_ThreadSw = 1 Then
            Try
                ThreadP(0).Abort()
                ThreadP(0).Join()
            Catch ex As Exception

            End Try
        End If
        ' A disabled timer with timerFlag still set needs only the flag cleared. A running timer
        ' means the port is still open, so it is stopped and the port closed here, skipping the
        ' IoStop write done by Timer1_Tick's end branch.
        If timerFlag = True Then        '20130712
            If Timer1.Enabled = False Then
                timerFlag = False           ' Compile Error内とManual当時に必要
            Else
                Timer1.Enabled = False
                timerFlag = False
                Call ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
            End If
        End If
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    'Name           : Function IsChangedItem() As Boolean
    'Function       : Check each items are changed or not.
    'Return value   : True  = Changed because Spread is updated or Select items are updated
    '               : False = No changed because no changed at spread and select items
    'Date           : 2011.03.03
    '----------------------------------------------------------------------------------------------------------------------------
    Private Function IsChangedItem() As Boolean
        If bSpreadChanged = True Then Return True                               ' Spread Changed
        If cmbModeSel.SelectedIndex <> datSocketTraySetup.ModeSelect Then Return True
        If cmbSelConnection.SelectedIndex <> datSocketTraySetup.SelectConnect Then Return True
        ' SocketNumber maps to the combo in steps of four, for example 48 / 4 - 1 = 11, so a
        ' SocketNumber of 48 expects index 11.
        If cmbSocketNum.SelectedIndex <> CInt((datSocketTraySetup.SocketNumber / 4) - 1) Then Return True

        Return False                                                            ' No changed
    End Function

    Private Sub FpSpread1_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ButtonClicked
        If bProc = False Then
            Exit Sub
        End If
        If RadioButtonOK.Checked = False Then Exit Sub
        ' LED buttons act only while the monitor runs (bProc), in operator-confirm mode, and on
        ' sheet 1.
        If FpSpread1.ActiveSheetIndex <> 1 Then Exit Sub
        Select Case e.Column
            Case enmColChCallMode.MoniRedLed
                ' A cell reading "0" gives 1 and anything else gives 0. bReqWrite makes ThreadProc
                ' send both LED arrays to the device after its next successful read.
                LedRed(e.Row) = CInt(IIf((spdDataModelSheet(1).GetValue(e.Row, e.Column)).ToString = "0", 1, 0))
                bReqWrite = True
            Case enmColChCallMode.MoniGreenLed
                LedGreen(e.Row) = CInt(IIf((spdDataModelSheet(1).GetValue(e.Row, e.Column)).ToString = "0", 1, 0))
                bReqWrite = True
        End Select
    End Sub

    Private Sub FpSpread1_Change1(sender As Object, e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread1.Change
        Dim StTemp As String
        Dim i02 As Integer

        ' Cell writes made by the monitor are ignored so they do not count as user edits.
        If bProc = True Then
            Exit Sub
        End If

        ' A socket number typed on sheet 0 pulls sheet 1 row (number - 1), column 2, which is
        ' SocketName there, into SetSocketName. For example, socket 5 reads sheet 1 row 4.
        If FpSpread1.ActiveSheetIndex = 0 AndAlso e.Column = enmColSelSocketMode.SetSocketNo Then
            If Integer.TryParse((spdDataModelSheet(0).GetValue(e.Row, e.Column)).ToString, i02) Then
                If (spdDataModelSheet(1).GetValue(i02 - 1, enmColSelSocketMode.SetSocketNo)) IsNot Nothing Then
                    StTemp = (spdDataModelSheet(1).GetValue(i02 - 1, enmColSelSocketMode.SetSocketNo)).ToString
                    spdDataModelSheet(0).SetValue(e.Row, enmColSelSocketMode.SetSocketName, StTemp)
                End If
            End If
        End If
        ' Only a real change, as judged by ChangeSpreadFont, bolds the cell and marks the form
        ' dirty for IsChangedItem.
        If Me.ChangeSpreadFont(FpSpread1.ActiveSheetIndex, e.Row, e.Column, True) = True Then
            bSpreadChanged = True
        End If
    End Sub

    Private Function ChangeSpreadFont(ByRef SheetIdx As Integer, ByVal iRow As Integer, ByVal iCol As Integer, ByVal bBold As Boolean) As Boolean
        ' objPreviousValues is the active cell's text saved at EditModeOn. Matching text means
        ' nothing changed, so it returns False with no restyle. The check always looks at the
        ' active cell of the active sheet, even when iRow and iCol point to a cell on the other
        ' sheet.
        If objPreviousValues IsNot Nothing Then

            If FpSpread1.ActiveSheet.ActiveCell.Text Is Nothing Then
            Else
                If objPreviousValues.Equals(FpSpread1.ActiveSheet.ActiveCell.Text) Then  '変更がなければ抜ける
                    Return False
                End If
            End If
        End If

        Dim FontStyle1 As FontStyle = System.Drawing.FontStyle.Regular
        If bBold = True Then
            FontStyle1 = System.Drawing.FontStyle.Bold
        End If
        ' The new font keeps the control's family and size and only swaps the style.
        FpSpread1.Sheets(SheetIdx).Cells(iRow, iCol).Font = New Font(FpSpread1.Font, FontStyle1)

        Return True
    End Function

    Private Sub FpSpread1_ComboSelChange(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ComboSelChange
        ' Leaves edit mode as soon as a combo item is chosen, so the choice is applied without
        ' leaving the cell.
        FpSpread1.EditMode = False
    End Sub

    Private Sub FpSpread1_EditModeOn(sender As Object, e As EventArgs) Handles FpSpread1.EditModeOn
        ' Baseline text for ChangeSpreadFont's "was anything changed" test.
        objPreviousValues = FpSpread1.ActiveSheet.ActiveCell.Text
    End Sub

    ''' <summary>
    ''' Stops the pop-up sub-editor for date-time and number cells; other cell types open normally.
    ''' </summary>
    Private Sub FpSpread1_SubEditorOpening(sender As Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs)
        If TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.DateTimeCellType Then
            e.Cancel = True
        ElseIf TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            e.Cancel = True
        End If
    End Sub

    Private Sub FpSpread1_Enter(sender As Object, e As EventArgs) Handles FpSpread1.Enter
        ' Brings the owning form to the front when the grid gets focus.
        FpSpread1.FindForm.Activate()
    End Sub

    Private Sub FpSpread1_shChCallMode_Changed(sender As Object, e As FarPoint.Win.Spread.SheetViewEventArgs) Handles FpSpread1_shChCallMode.CellChanged
        Dim StTemp As String
        Dim i01, i02, i03 As Integer

        If bProc = True Then
            Exit Sub
        End If
        ' Detached while it writes cells, so those writes do not call it again; Finally reattaches
        ' it even after an error.
        RemoveHandler FpSpread1_shChCallMode.CellChanged, AddressOf FpSpread1_shChCallMode_Changed        ' 20120711
        Try
            Select Case e.Column
                Case enmColChCallMode.SocketEnabled
                    ' Toggling a socket's enabled box rebuilds the socket combo list and its
                    ' items.
                    GetSocketComboList(True)
                    SetSocketComboItems()
                Case enmColChCallMode.SetChNo                                           ' SetChNo changed
                    ' Channel number n shows the name from ChComboListAll(n - 1), for example
                    ' channel 3 uses entry 2. Zero or text that is not a number leaves the name
                    ' alone.
                    If Integer.TryParse((spdDataModelSheet(1).GetValue(e.Row, e.Column)).ToString, i01) AndAlso i01 > 0 Then
                        spdDataModelSheet(1).SetValue(e.Row, enmColChCallMode.SetChName, ChComboListAll(i01 - 1).ChName)
                    End If
                Case enmColChCallMode.SocketName
                    ' SocketName → SetSocketNameへ転送
                    StTemp = ""
                    If IsNothing((spdDataModelSheet(1).GetValue(e.Row, enmColChCallMode.SocketName))) = False Then          ' 20130408
                        StTemp = (spdDataModelSheet(1).GetValue(e.Row, enmColChCallMode.SocketName)).ToString
                    End If
                    ' A renamed socket is pushed to every sheet 0 row whose SetSocketNo equals
                    ' this row's SocketNo. The sheet 0 handler is detached meanwhile, so it does
                    ' not write the name back to sheet 1.
                    If Integer.TryParse((spdDataModelSheet(1).GetValue(e.Row, enmColChCallMode.SocketNo)).ToString, i01) AndAlso i01 > 0 Then
                        RemoveHandler FpSpread1_shSelSocketMode.CellChanged, AddressOf FpSpread1_shSelSocketMode_Changed        ' 20120711
                        Try
                            For i02 = 0 To FpSpread1_shSelSocketMode.Rows.Count - 1
                                If IsNothing(spdDataModelSheet(0).GetValue(i02, enmColSelSocketMode.SetSocketNo)) = False Then

                                    If Integer.TryParse((spdDataModelSheet(0).GetValue(i02, enmColSelSocketMode.SetSocketNo)).ToString, i03) AndAlso i01 = i03 Then
                                        spdDataModelSheet(0).SetValue(i02, enmColSelSocketMode.SetSocketName, StTemp)
                                        Call ChangeSpreadFont(0, i02, enmColSelSocketMode.SetSocketName, True)
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                            MsgBox(ex.Message)                                      '20120711
                        Finally
                            AddHandler FpSpread1_shSelSocketMode.CellChanged, AddressOf FpSpread1_shSelSocketMode_Changed       ' 20120711
                        End Try
                    End If
                Case Else
            End Select
        Catch ex As Exception

        Finally
            AddHandler FpSpread1_shChCallMode.CellChanged, AddressOf FpSpread1_shChCallMode_Changed
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of the sheet 1 handler: keeps SetSocketName on sheet 0 and SocketName on sheet 1 in
    ''' step, detaching itself while it writes.
    ''' </summary>
    Private Sub FpSpread1_shSelSocketMode_Changed(sender As Object, e As FarPoint.Win.Spread.SheetViewEventArgs) Handles FpSpread1_shSelSocketMode.CellChanged
        Dim i01 As Integer
        Dim Flg01 As Boolean
        Dim StTemp As String

        Dim i02 As Integer
        Dim StTemp02 As String      ' 20120711

        If bProc = True Then
            Exit Sub
        End If
        RemoveHandler FpSpread1_shSelSocketMode.CellChanged, AddressOf FpSpread1_shSelSocketMode_Changed        ' 20120711
        Try
            Select Case e.Column
                Case enmColSelSocketMode.SetSocketNo                                           ' SetSocketNo changed
                    If Integer.TryParse((spdDataModelSheet(0).GetValue(e.Row, e.Column)).ToString, i01) Then
                        Flg01 = False
                        ' A positive socket number copies that socket's name from sheet 1 and
                        ' shows the name cell as usable. Zero or less clears the name and greys it
                        ' out so it cannot take focus.
                        If i01 > 0 Then
                            StTemp = CStr(spdDataModelSheet(1).GetValue(i01 - 1, enmColChCallMode.SocketName))           ' 20120711
                            spdDataModelSheet(0).SetValue(e.Row, enmColSelSocketMode.SetSocketName, StTemp)
                            Flg01 = True
                        Else
                            spdDataModelSheet(0).SetValue(e.Row, enmColSelSocketMode.SetSocketName, "")
                        End If
                        Call SetTextStyle(0, Flg01, e.Row, enmColSelSocketMode.SetSocketName)
                    End If
                Case enmColSelSocketMode.SetSocketName                                           ' SetName changed
                    ' If the number does not parse, i02 stays 0 and the edited name is not copied
                    ' back to sheet 1.
                    Integer.TryParse((spdDataModelSheet(0).GetValue(e.Row, enmColSelSocketMode.SetSocketNo)).ToString, i02)
                    If IsNothing((spdDataModelSheet(0).GetValue(e.Row, e.Column))) = True Then          ' 20130408
                        StTemp02 = ""
                    Else
                        StTemp02 = (spdDataModelSheet(0).GetValue(e.Row, e.Column)).ToString
                    End If
                    If i02 > 0 Then
                        spdDataModelSheet(1).SetValue(i02 - 1, enmColChCallMode.SocketName, StTemp02)        ' 20120711
                        Call ChangeSpreadFont(1, i02 - 1, enmColChCallMode.SocketName, True)
                    End If
                Case Else
            End Select
        Catch ex As Exception

        Finally
            AddHandler FpSpread1_shSelSocketMode.CellChanged, AddressOf FpSpread1_shSelSocketMode_Changed
        End Try
    End Sub

    Private Sub btnMoniEnd_Click(sender As Object, e As EventArgs) Handles btnMoniEnd.Click

        ' Only asks for the stop; Timer1_Tick shuts down once no read is in progress.
        timerFlag = False

    End Sub
    'Socket Tray Monitor開始ボタンが押された時
    Private Sub btnMoniStart_Click(sender As Object, e As EventArgs) Handles btnMoniStart.Click
        ' Intervalは10で動かすが、処理中ならば処理しない
        ' Intervalは0クリアされない

        If RadioButtonOK.Checked = True Then                                        ' 人による確認をする
            If gMsgOut(15, "") <> DialogResult.Yes Then                                  ' Yesをクリックしていない場合
                Exit Sub
            End If
            ' Both arrays are sized to sheet 1's row count and reset to 0 before each confirmed
            ' run.
            ReDim LedRed(FpSpread1_shChCallMode.RowCount - 1)                           ' LED状態を初期化
            ReDim LedGreen(FpSpread1_shChCallMode.RowCount - 1)                         ' LED状態を初期化
        End If

        FpSpread1.SuspendLayout()
        ' Raised before any monitor write to the grid so the edit handlers ignore those writes and
        ' the LED buttons begin to act.
        bProc = True                                                                    ' 20140322   この位置でなければならない
        Call ControlMoni(True)
        Me.btnMoniEnd.Enabled = False

        Application.DoEvents()          ' 20100226
        ' If the port fails to open, the monitor controls are switched back with
        ' ControlMoni(False) and the timer is not started.
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = True Then
            btnMoniEnd.Enabled = True   '20130730
            Application.DoEvents()      ' 20100226

            LabelMoniCol.StartBlink()
            Call SetMonItemAll(0)

            timerFlag = True
            ' StIdx left at -1 means Timer1_Tick skips its state machine, so the timer only idles
            ' until stopped.
            StIdx = -1

            If GL_ThreadSw = 1 And 0 = SIdx Then              ' SocketTrayの時は一台のみ
                StIdx = 0
                ' First tick in ReadData: ThreadCount 180 is already past the threshold ThreadInterval / 10 =
                ' 18, so the first read starts at once. Later reads come after 18 idle ticks of 10
                ' ms each, about 180 ms plus the time each tick takes.
                ThreadInterval = 180
                ThreadCount = 180
                Timer1.Interval = 10
                If RadioButtonOK.Checked = True Then        ' 20140223
                    ' In operator-confirm mode the thread first switches IoStop on and then reads,
                    ' while the timer waits in Checking. Without it, the thread idles until the
                    ' first tick requests a read.
                    ThreadReq = enmThReq.SocketTrayIoStop
                Else
                    ThreadReq = enmThReq.NoRequest
                End If
                ThreadTimerMode = enmTimerMode.ReadData     ' Timerの大待機
                If RadioButtonOK.Checked = True Then ThreadTimerMode = enmTimerMode.Checking
            End If

            ' The timer is started whenever the port opened, even when the state machine was not
            ' set up.
            Timer1.Enabled = True
        Else
            Call ControlMoni(False)
        End If
        FpSpread1.ResumeLayout(True)
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------
    'Name           : Sub SetMonItemAll()
    'Argument       : Value
    'Date           : 2014.02.20
    'Comment        : Initialize Monitor Valiables
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub SetMonItemAll(ByVal Value As Integer)

        ' Rows 0 to 47 are fixed here. Forced writes repaint every monitor cell whatever colour it
        ' shows now.
        For iRow As Integer = 0 To 47
            Call SetMonValue(iRow, enmColChCallMode.MoniProximity, Value, True)
            Call SetMonValue(iRow, enmColChCallMode.MoniRedLed, Value, True)
            Call SetMonValue(iRow, enmColChCallMode.MoniGreenLed, Value, True)
            Application.DoEvents()          '20130409
        Next

    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------
    'Name           : SetTextStyle()
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub SetTextStyle(ByVal SheetIdx As Integer, ByVal bEnabled As Boolean, ByVal iRow As Integer, ByVal iCol As Integer)
        Dim col01 As Color
        ' Disabled cells turn light grey and lose focus; enabled cells return to the default
        ' background.
        If bEnabled = True Then
            col01 = Color.Empty
        Else
            col01 = Color.LightGray
        End If
        FpSpread1.Sheets(SheetIdx).Cells(iRow, iCol).BackColor = col01
        FpSpread1.Sheets(SheetIdx).Cells(iRow, iCol).CanFocus = bEnabled
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------
    'Name           : ThreadProc()
    'Date           : 2014.02.20
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub ThreadProc()
        Dim Flg As Boolean

        ' Runs until the thread is aborted. It acts on ThreadReq every 30 ms and hands results
        ' back by changing ThreadReq and ThreadTimerMode, which Timer1_Tick reads.
        Do While True
            Select Case ThreadReq
                Case enmThReq.SocketTrayMoniStart                               ' 読込                             ' 20140212
                    ' A new device object is made for every request, always on spindle 0's pMbHnr,
                    ' while the code address comes from the current spindle.
                    hnrSTrayMon = New Hnr2K.mbSocketTray(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)                              ' Mark Block read用
                    ' CheckPortBusy and ReleasePortBusy enclose each device exchange, so the port
                    ' is held only for one read or write.
                    Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmSocketTraySetup" & SIdx.ToString("00"))
                    LabelMoniCol.StartBlink()
                    Flg = hnrSTrayMon.ReadMonInfo(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)     ' 読込
                    Call ReleasePortBusy(GL_System.Project(PIdx), 0)
                    If Flg = False Then
                        ThreadReq1Prm1 = 0
                        ThreadReq = enmThReq.IsError
                    Else
                        ' Pending LED changes are written only after a read succeeds. Entries 0 to
                        ' 47 are copied, so both arrays must hold at least 48 entries.
                        If bReqWrite = True Then                                                                    ' 20140221
                            For idx01 As Integer = 0 To 47
                                hnrSTrayMon.ItemMoni.STrayMonLedRed(idx01) = LedRed(idx01)                          ' MEMCHG 20140522
                                hnrSTrayMon.ItemMoni.STrayMonLedGreen(idx01) = LedGreen(idx01)                      ' MEMCHG 20140522
                            Next
                            Flg = hnrSTrayMon.WriteMonInfo()
                            bReqWrite = False
                        End If

                        If Flg = False Then
                            ThreadReq1Prm1 = 0
                            ThreadReq = enmThReq.IsError
                        Else
                            ' Success sets ReadOk for the timer. SocketTrayMoniEnd matches no
                            ' case, so the loop idles until the timer requests the next read.
                            ThreadReq = enmThReq.SocketTrayMoniEnd
                            ThreadTimerMode = enmTimerMode.ReadOk                     ' 次の読込へ
                        End If
                    End If
                ' Operator-confirm start: reads the IoStop state, switches it on, and on success
                ' moves straight on to a monitor read.
                Case enmThReq.SocketTrayIoStop                                             ' IoStop=On                      ' 20140212
                    ' 共用となる場合もあるためのIoStop==On
                    hnrSTrayMon = New Hnr2K.mbSocketTray(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)                              ' Mark Block read用
                    Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmSocketTraySetup" & SIdx.ToString("00"))
                    LabelMoniCol.StartBlink()
                    Flg = hnrSTrayMon.ReadIoStop(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)      ' 読込
                    Call ReleasePortBusy(GL_System.Project(PIdx), 0)
                    If Flg = False Then
                        ThreadReq1Prm1 = 0
                        ThreadReq = enmThReq.IsError
                    Else
                        Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmSocketTraySetup" & SIdx.ToString("00"))
                        hnrSTrayMon.ItemMoni.IoStop = enmIoStop.IoStopSw
                        Flg = hnrSTrayMon.WriteIoStop(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)    ' 書込
                        Call ReleasePortBusy(GL_System.Project(PIdx), 0)
                        If Flg = True Then
                            ThreadReq = enmThReq.SocketTrayMoniStart     ' 読込へ
                        Else
                            ThreadReq1Prm1 = 0
                            ThreadReq = enmThReq.IsError
                        End If
                    End If
                Case Else
            End Select

            ' The 30 ms pause between passes keeps the loop from spinning while it waits for
            ' requests.
            Sleep(30)                                                                 ' Threadへ渡す
            Application.DoEvents()
        Loop

    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------
    'Name           : SetMonValue()
    'Argument       : iRow, iCol, Value, bForce
    'Date           : 2014.02.20
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub SetMonValue(ByVal iRow As Integer, ByVal iCol As Integer, ByVal Value As Integer, Optional ByVal bForce As Boolean = False)
        Dim lColor01 As Color

        ' The cell colour stands for the last value shown. Value 1 gives OnColor and anything else
        ' gives OffColor, while the text stores the number itself.
        With FpSpread1_shChCallMode
            Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel = DirectCast(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            If Value = 1 Then
                lColor01 = OnColor
            Else
                lColor01 = OffColor
            End If
            ' Without bForce, a cell already showing the target colour is left alone, so only
            ' changed states are written to the grid.
            If bForce = False Then
                If .Cells(iRow, iCol).BackColor = lColor01 Then Exit Sub        ' 同じなら書き込まない
            End If
            .Cells(iRow, iCol).BackColor = lColor01
            model.SetValue(iRow, iCol, Value.ToString)
        End With

    End Sub

    Public Shared Sub SetupFocus(ByVal sheet As SheetView, Optional ByVal thick As Integer = 1)

        With sheet
            ' The focus frame is a solid black line thick pixels wide; 0 stops after setting the
            ' renderer.
            .FpSpread.FocusRenderer = New SolidFocusIndicatorRenderer(Color.Black, thick)

            If thick = 0 Then Exit Sub

            Dim m As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = DirectCast(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
            Dim info As FarPoint.Win.Spread.StyleInfo = Nothing

            ' Scans row by row and makes the first focusable cell active. For example, if row 0
            ' has none, the first focusable cell of row 1 wins. With no focusable cell, the active
            ' cell is unchanged.
            For r As Integer = 0 To .RowCount - 1
                For c As Integer = 0 To .ColumnCount - 1
                    info = m.GetCompositeInfo(r, c, 0, Nothing)
                    If info.CanFocus Then
                        .ActiveRowIndex = r
                        .ActiveColumnIndex = c
                        Exit Sub
                    End If
                Next
            Next
        End With


    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim ReVal As Integer
        '20091120
        ' Intervalを0にしても、次がONになる可能性アリ、強制Mode=0からするのが早い

        Timer1.Enabled = False
        ' The timer was switched off above so a long tick cannot overlap the next one. The state
        ' machine runs only when btnMoniStart set StIdx to this spindle.
        If StIdx = SIdx Then

            Select Case ThreadTimerMode
                Case enmTimerMode.ReadData              ' タイマーの大待機
                    ThreadCount = ThreadCount + 1
                    ' With ThreadInterval 180 the limit is 18 ticks. Passing it requests a read,
                    ' waits in Checking and starts counting again from 0.
                    If ThreadCount < (ThreadInterval / 10) Then
                    Else                                ' ThreadCount Over
                        ThreadReq = enmThReq.SocketTrayMoniStart        ' 読込へ
                        ThreadTimerMode = enmTimerMode.Checking ' スレッド依頼
                        ThreadCount = 0
                    End If
                Case enmTimerMode.Checking
                    ' Checking waits for the thread's answer. ReadOk is handled on a later tick,
                    ' and IsError reports the port error with ThreadReq1Prm1.
                    If ThreadReq = enmThReq.IsError Then        ' エラー通信エラー
                        ReVal = PortError(ThreadReq1Prm1, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, _
                                  GL_System.Project(PIdx).Name)
                        timerFlag = False
                        ' After an error timerFlag is already false and the mode is ReadData, so
                        ' the end branch below shuts the monitor down on this same tick.
                        ThreadTimerMode = enmTimerMode.ReadData
                    End If
                Case enmTimerMode.ReadOk                ' Thread end ok
                    ' 表示処理
                    For iRow As Integer = 0 To 47
                        ' Only the first MaxSocketCnt rows are painted, capped at 48. For example,
                        ' MaxSocketCnt 32 paints rows 0 to 31.
                        If (MaxSocketCnt - 1) < iRow Then Exit For
                        Call SetMonValue(iRow, enmColChCallMode.MoniProximity, hnrSTrayMon.ItemMoni.STrayMonProximitySensor(iRow))
                        Call SetMonValue(iRow, enmColChCallMode.MoniRedLed, hnrSTrayMon.ItemMoni.STrayMonLedRed(iRow))
                        Call SetMonValue(iRow, enmColChCallMode.MoniGreenLed, hnrSTrayMon.ItemMoni.STrayMonLedGreen(iRow))
                        Application.DoEvents()          '20130409
                    Next
                    ThreadTimerMode = enmTimerMode.ReadData
            End Select
        End If

        ' Keeps ticking while monitoring is wanted or a request is unfinished. After End is
        ' pressed, a read in progress is allowed to finish before the port is closed.
        If timerFlag = True Or ThreadTimerMode <> enmTimerMode.ReadData Then
            Timer1.Enabled = True
        Else                                            ' End
            ' A confirmed run switched IoStop on at start, so it is written back off, on a new
            ' device object, before the port closes.
            If RadioButtonOK.Checked = True Then        ' 人による確認をする （IoStop==On）
                ' 最後までIoStop=On 
                hnrSTrayMon = New Hnr2K.mbSocketTray(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)          ' New Instance 
                Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmSocketTraySetup" & SIdx.ToString("00"))
                hnrSTrayMon.ItemMoni.IoStop = enmIoStop.IoStopNw    ' 内部=Off
                hnrSTrayMon.WriteIoStop(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)   ' 書込
                Call ReleasePortBusy(GL_System.Project(PIdx), 0)
            End If

            Call ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
            btnClose.Enabled = True
            Call ControlMoni(False)

            ' Cleared last, after the port is closed, so the edit handlers work again and the LED
            ' buttons stop acting.
            bProc = False                                   ' ''Comp Full Check Disalbe問題
        End If

    End Sub

End Class
