' Edits the lists of named LAN addresses and named serial ports held in the GL_LanCfg and
' GL_ComCfg globals. It also lets the user pick one connection (a LAN entry, a serial entry or
' USB) through a check column in each of two Spread grids. sheetDataDisp loads the globals into
' the grids and marks the row that matches COMM_ and CName. The CellChanged and USB handlers clear
' every other check and show the current choice in the labels. OK_Button_Click reads the choice
' into COMM_FLAG, COMM_, CName and PortNo, then calls sheetDataGet to write both grids back to the
' globals. Closing any other way compares the grids with StComCfg, StLanCfg and the saved
' selection, and asks before the changes are dropped.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class frmConnectionPortSetup
    ''' <summary>
    ''' Column indexes of the serial grid. Most of the code uses the literal 2 for the check column
    ''' rather than CheckBox, so a change here must also be made at each of those literals.
    ''' </summary>
    Enum enmColCOM
        Name = 0
        COM = 1
        CheckBox = 2
    End Enum
    ''' <summary>
    ''' Column indexes of the LAN grid: the name, the four parts of the address in separate cells,
    ''' then the check column. The literal 5 used throughout the handlers stands for CheckBox.
    ''' </summary>
    Enum enmColIP
        Name = 0
        IP1 = 1
        IP2 = 2
        IP3 = 3
        IP4 = 4
        CheckBox = 5
    End Enum
    ''' <summary>
    ''' PIdx and SIdx select GL_System.Project(PIdx).Spindle(SIdx). When PIdx is -1, three steps are
    ''' skipped: the tab lock, the required choice on OK, and the selection comparison on closing.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer
    ''' <summary>
    ''' Headings shown in Label4: element 1 when a LAN row is checked, element 3 when a serial row
    ''' is checked.
    ''' </summary>
    Dim hd() As String
    ''' <summary>
    ''' Set by OK to 2 for USB, 1 for a LAN row and 0 for a serial row.
    ''' </summary>
    Public COMM_FLAG As Integer
    ''' <summary>
    ''' Zero-based port number of the chosen serial row. OK sets it only when a serial row is used
    ''' and PIdx is not -1.
    ''' </summary>
    Public PortNo As Integer     'ADD-001 2011.08.29
    ''' <summary>
    ''' Works both ways. sheetDataDisp matches it against the addresses and port texts in the grids,
    ''' and OK stores the dotted address, the port text or "USB" into it.
    ''' </summary>
    Public COMM_ As String
    ''' <summary>
    ''' Name of the chosen entry. sheetDataDisp uses it with COMM_ to pick the row to mark, and OK
    ''' sets it again for LAN and serial choices.
    ''' </summary>
    Public CName As String
    ''' <summary>
    ''' Arrays compared on closing. The St pair is read as the reference, and sheetDataGetSub
    ''' rebuilds the End pair from the grids at that moment.
    ''' </summary>
    Dim StComCfg() As STR_COM_CFG
    Dim EndComCfg() As STR_COM_CFG
    Dim StLanCfg() As STR_LAN_CFG
    Dim EndLanCfg() As STR_LAN_CFG
    ''' <summary>
    ''' OK sets this to 1, so FormClosing skips the whole unsaved-change check.
    ''' </summary>
    Dim OkFlag As Integer = 0
    ''' <summary>
    ''' Selection found on closing: listFlag 1 with listIdx1 for a LAN row, or 0 with listIdx2 for a
    ''' serial row. The sv fields hold the values they are compared with. If no row is checked,
    ''' these fields keep whatever values they had before.
    ''' </summary>
    Dim listFlag As Integer  'ADD-001 2011.08.26
    Dim listIdx1 As Integer  'ADD-001 2011.08.26
    Dim listIdx2 As Integer  'ADD-001 2011.08.26
    Dim svListFlag As Integer  'ADD-001 2011.08.26
    Dim svListIdx1 As Integer  'ADD-001 2011.08.26
    Dim svListIdx2 As Integer  'ADD-001 2011.08.26
    Private _fm As clsFormOption 'ADD OLD01 2012/11/01

    ''' <summary>
    ''' Each grid is read and written through three models: the data model for cell values, the
    ''' style model for per-cell styles and the selection model for the highlighted range.
    ''' </summary>
    Private spdDataModelSheetIP As FarPoint.Win.Spread.Model.DefaultSheetDataModel   'ADD 2012/10/18
    Private spdStyleModelSheetIP As FarPoint.Win.Spread.Model.DefaultSheetStyleModel     'ADD 2012/10/18
    Private spdSelectionModelSheetIP As FarPoint.Win.Spread.Model.DefaultSheetSelectionModel     'ADD 2012/10/18
    Private spdDataModelSheetCOM As FarPoint.Win.Spread.Model.DefaultSheetDataModel   'ADD 2012/10/18
    Private spdStyleModelSheetCOM As FarPoint.Win.Spread.Model.DefaultSheetStyleModel     'ADD 2012/10/18
    Private spdSelectionModelSheetCOM As FarPoint.Win.Spread.Model.DefaultSheetSelectionModel     'ADD 2012/10/18
    ''' <summary>
    ''' While True, both CellChanged handlers return at once. It starts True. Each handler also sets
    ''' it while running, so CellChanged events raised by the handler's own SetValue calls do not
    ''' run the handler again.
    ''' </summary>
    Private blProcessingFlag As Boolean = True    'ADD 2013/12/13

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmConnectionPortSetup_Load
    End Sub

    ''' <summary>
    ''' Fills both grids from the globals with every check cleared, then marks one row as chosen.
    ''' Four passes run in priority order, and each is skipped once A1Ok is set: LAN address and
    ''' name, serial port and name, LAN address alone, serial port alone. For example, with COMM_
    ''' "COM3" and a CName that matches no row, the first three passes find nothing and the fourth
    ''' marks the first row whose port text is "COM3". Only a LAN match also moves the grid
    ''' selection to that row.
    ''' </summary>
    Private Sub sheetDataDisp()

        Dim A1Ok As Boolean = False
        Dim chr1() As String
        Dim i, j As Integer

        ' The row count is set before values are written, so every index from 0 to GL_LanCfgCnt -
        ' 1 exists. A count of 0 leaves the grid empty and skips the loop.
        spdDataModelSheetIP.RowCount = GL_LanCfgCnt
        For i = 0 To GL_LanCfgCnt - 1   'UPD-001 GL_LanCfgCnt-1to<'
            spdDataModelSheetIP.SetValue(i, 0, GL_LanCfg(i).Name)

            ' One address part per column, starting at column 1. An address with fewer than four
            ' parts leaves the remaining part cells empty.
            chr1 = GL_LanCfg(i).IPAddress.Split(".")
            For j = 0 To chr1.GetLength(0) - 1
                spdDataModelSheetIP.SetValue(i, 1 + j, chr1(j))
            Next j
            spdDataModelSheetIP.SetValue(i, 5, False)
        Next i

        spdDataModelSheetCOM.RowCount = GL_ComCfgCnt
        For i = 0 To GL_ComCfgCnt - 1   'UPD-001 GL_ComCfgCnt-1to<
            spdDataModelSheetCOM.SetValue(i, 0, GL_ComCfg(i).Name)
            spdDataModelSheetCOM.SetValue(i, 1, GL_ComCfg(i).ComPort)
            spdDataModelSheetCOM.SetValue(i, 2, False)
        Next

        For j = 0 To GL_LanCfgCnt - 1   'UPD-001 GL_LanCfgCnt-1to<
            ' And is not short-circuiting in VB, but every operand here is a plain comparison, so
            ' evaluating all of them has no side effect.
            If COMM_ = GL_LanCfg(j).IPAddress And CName = GL_LanCfg(j).Name And A1Ok = False Then                        'CHG-001 
                A1Ok = True
                ' The chosen row gets SelectText on every column except the check column, which
                ' gets SelectCheck. The CellChanged handlers use the same style pair for a chosen
                ' row and StyleText with StyleCheck to restore one.
                spdDataModelSheetIP.SetValue(j, 5, True)
                spdSelectionModelSheetIP.SetSelection(j, 0, 1, 1)
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("SelectText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("SelectCheck")
                For i = 0 To spdDataModelSheetIP.ColumnCount - 1
                    If i = 5 Then
                        spdStyleModelSheetIP.SetDirectInfo(j, i, StCb)
                    Else
                        spdStyleModelSheetIP.SetDirectInfo(j, i, StNm)
                    End If
                Next i
            End If                                                                                  'CHG-001 '
        Next j

        For j = 0 To GL_ComCfgCnt - 1   'UPD-001 GL_ComCfgCnt-1to<
            ' Reached only if no LAN row matched both address and name. A1Ok stops this pass as
            ' soon as the first matching serial row is marked.
            If COMM_ = GL_ComCfg(j).ComPort And CName = GL_ComCfg(j).Name And A1Ok = False Then
                A1Ok = True
                spdDataModelSheetCOM.SetValue(j, 2, True)
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("SelectText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("SelectCheck")
                For i = 0 To spdDataModelSheetCOM.ColumnCount - 1
                    If i = 2 Then
                        spdStyleModelSheetCOM.SetDirectInfo(j, i, StCb)
                    Else
                        spdStyleModelSheetCOM.SetDirectInfo(j, i, StNm)
                    End If
                Next i
            End If
        Next j

        For j = 0 To GL_LanCfgCnt - 1   'UPD-001 GL_LanCfgCnt-1to<
            ' Fallback that ignores the name. It runs only when neither named pass matched, for
            ' example after an entry was renamed but kept its address.
            If COMM_ = GL_LanCfg(j).IPAddress And A1Ok = False Then                        'CHG-001 
                A1Ok = True
                spdDataModelSheetIP.SetValue(j, 5, True)
                spdSelectionModelSheetIP.SetSelection(j, 0, 1, 1)
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("SelectText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("SelectCheck")
                For i = 0 To spdDataModelSheetIP.ColumnCount - 1
                    If i = 5 Then
                        spdStyleModelSheetIP.SetDirectInfo(j, i, StCb)
                    Else
                        spdStyleModelSheetIP.SetDirectInfo(j, i, StNm)
                    End If
                Next i
            End If                                                                                  'CHG-001 '
        Next j

        For j = 0 To GL_ComCfgCnt - 1   'UPD-001 GL_ComCfgCnt-1to<
            ' Last fallback: first serial row whose port text equals COMM_, whatever its name.
            If COMM_ = GL_ComCfg(j).ComPort And A1Ok = False Then
                A1Ok = True
                spdDataModelSheetCOM.SetValue(j, 2, True)
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("SelectText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("SelectCheck")
                For i = 0 To spdDataModelSheetCOM.ColumnCount - 1
                    If i = 2 Then
                        spdStyleModelSheetCOM.SetDirectInfo(j, i, StCb)
                    Else
                        spdStyleModelSheetCOM.SetDirectInfo(j, i, StNm)
                    End If
                Next i
            End If
        Next j

    End Sub

    ''' <summary>
    ''' Writes both grids back to GL_LanCfg and GL_ComCfg. Each address is rebuilt from its four
    ''' part cells and each port number from its port text, then lanCfgWrite runs. The counts follow
    ''' the grid row counts. With zero rows, ReDim to an upper bound of -1 gives an empty array and
    ''' the loop does not run.
    ''' </summary>
    Private Sub sheetDataGet()

        GL_LanCfgCnt = spdDataModelSheetIP.RowCount
        ReDim GL_LanCfg(GL_LanCfgCnt - 1)
        For i = 0 To spdDataModelSheetIP.RowCount - 1
            GL_LanCfg(i).Name = spdDataModelSheetIP.GetValue(i, 0)
            GL_LanCfg(i).IPAddress = spdDataModelSheetIP.GetValue(i, 1) & "." & spdDataModelSheetIP.GetValue(i, 2) & "." & spdDataModelSheetIP.GetValue(i, 3) & "." & spdDataModelSheetIP.GetValue(i, 4)
        Next i

        GL_ComCfgCnt = spdDataModelSheetCOM.RowCount
        ReDim GL_ComCfg(GL_ComCfgCnt - 1)
        For i = 0 To spdDataModelSheetCOM.RowCount - 1
            GL_ComCfg(i).Name = spdDataModelSheetCOM.GetValue(i, 0)
            GL_ComCfg(i).ComPort = spdDataModelSheetCOM.GetValue(i, 1)
            ' The port number is the numeric text after the first three characters, less one:
            ' "COM3" gives 2 and "COM12" gives 11. Text shorter than four characters gives 0, the
            ' same value as "COM1".
            If (GL_ComCfg(i).ComPort = "") Or (GL_ComCfg(i).ComPort.Length < 4) Then
                GL_ComCfg(i).PortNo = 0
            Else
                ' Val reads leading digits and returns 0 when there are none, so "COMX" gives -1.
                ' A result below 0 or above 255, such as -1 from "COM0", clears the port text and
                ' stores 0.
                GL_ComCfg(i).PortNo = Val(GL_ComCfg(i).ComPort.Substring(3, GL_ComCfg(i).ComPort.Length - 3)) - 1
                If (GL_ComCfg(i).PortNo < 0) Or (GL_ComCfg(i).PortNo > 255) Then
                    GL_ComCfg(i).ComPort = ""
                    GL_ComCfg(i).PortNo = 0
                End If
            End If
        Next i

        '
        '   [ADD FFT003]20110420    Debug Mode USB Serial 
        '
        If blnDebugFlag = True Then
            ' Only in debug mode: the line settings of both serial ports are copied from their
            ' combo boxes and check boxes into GL_StartIni.
            GL_StartIni.COM1_BAUDRATE = CB_BaudRate1.Text        'CHG FFT023 2011/07/04
            GL_StartIni.COM1_DataBits = CB_DataBits1.Text        'CHG FFT023 2011/07/04
            GL_StartIni.COM1_Parity = CB_Parity1.Text            'CHG FFT023 2011/07/04
            GL_StartIni.COM1_StopBit = CB_StopBit1.Text          'CHG FFT023 2011/07/04
            GL_StartIni.COM1_DTR = Chk_DTR1.Checked
            GL_StartIni.COM1_RTS = Chk_RTS1.Checked

            GL_StartIni.COM2_BAUDRATE = CB_BaudRate2.Text        'CHG FFT023 2011/07/04
            GL_StartIni.COM2_DataBits = CB_DataBits2.Text        'CHG FFT023 2011/07/04
            GL_StartIni.COM2_Parity = CB_Parity2.Text            'CHG FFT023 2011/07/04
            GL_StartIni.COM2_StopBit = CB_StopBit2.Text          'CHG FFT023 2011/07/04
            GL_StartIni.COM2_DTR = Chk_DTR2.Checked
            GL_StartIni.COM2_RTS = Chk_RTS2.Checked
        End If

        ' Runs last, after both globals have been rebuilt from the grids.
        lanCfgWrite()           'ADD 2012/11/05 V3.00 for version changes

    End Sub
    ''' <summary>
    ''' Same conversion and port-number rule as sheetDataGet, but into the caller's arrays. The
    ''' globals, GL_StartIni and lanCfgWrite are left untouched, so FormClosing can compare what the
    ''' grids hold now without saving anything.
    ''' </summary>
    Private Sub sheetDataGetSub(ByRef Ccfg() As STR_COM_CFG, ByRef Lcfg() As STR_LAN_CFG)

        ReDim Lcfg(spdDataModelSheetIP.RowCount - 1)
        For i = 0 To spdDataModelSheetIP.RowCount - 1
            Lcfg(i).Name = spdDataModelSheetIP.GetValue(i, 0)                 'CHG FFT IP Add)Mark(2010.07.14)
            Lcfg(i).IPAddress = spdDataModelSheetIP.GetValue(i, 1) & "." & spdDataModelSheetIP.GetValue(i, 2) & "." & spdDataModelSheetIP.GetValue(i, 3) & "." & spdDataModelSheetIP.GetValue(i, 4)
        Next

        ReDim Ccfg(spdDataModelSheetCOM.RowCount - 1)
        For i = 0 To spdDataModelSheetCOM.RowCount - 1
            Ccfg(i).Name = spdDataModelSheetCOM.GetValue(i, 0)         'ADD FFT045 2011.09.05
            Ccfg(i).ComPort = spdDataModelSheetCOM.GetValue(i, 1)
            If (Ccfg(i).ComPort = "") Or (Ccfg(i).ComPort.Length < 4) Then
                Ccfg(i).PortNo = 0
            Else
                Ccfg(i).PortNo = Val(Ccfg(i).ComPort.Substring(3, Ccfg(i).ComPort.Length - 3)) - 1
                If (Ccfg(i).PortNo < 0) Or (Ccfg(i).PortNo > 255) Then  'ADD FFT005 2011.07.05
                    Ccfg(i).ComPort = ""        'ADD FFT005 2011.07.05
                    Ccfg(i).PortNo = 0          'ADD FFT005 2011.07.05
                End If
            End If
        Next i

    End Sub
    ''' <summary>
    ''' Checks for changes only when OK was not used. A change is any of these: a difference in row
    ''' counts; any serial name, port text or port number; any LAN name or address; or, when PIdx is
    ''' not -1, a chosen row that differs from svListFlag, svListIdx1 and svListIdx2. On a change,
    ''' message 44 is shown, and any return other than 6 cancels the close.
    ''' </summary>
    Private Sub frmConnectionPortSetup_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim svChangeFlag As Integer = 0
        Dim idx1, idx2 As Integer

        If OkFlag = 0 Then
            ' Focus is moved to the cancel button before the grids are read.
            Cancel_Button.Focus()
            sheetDataGetSub(EndComCfg, EndLanCfg)
            ' Lengths are compared first, so the element loops below can index St and End arrays
            ' with the same bound.
            If (StComCfg.GetLength(0) <> EndComCfg.GetLength(0)) Or (StLanCfg.GetLength(0) <> EndLanCfg.GetLength(0)) Then
                svChangeFlag = 1
            Else
                For i As Integer = 0 To StComCfg.GetLength(0) - 1
                    If (StComCfg(i).ComPort <> EndComCfg(i).ComPort) Or (StComCfg(i).Name <> EndComCfg(i).Name) Or (StComCfg(i).PortNo <> (EndComCfg(i).PortNo)) Then    'ADD FFT045 2011.09.05
                        svChangeFlag = 1
                        Exit For
                    End If
                Next
                If svChangeFlag = 0 Then
                    ' Runs only when the serial rows all matched, so the first difference found
                    ' anywhere stops the search.
                    For i As Integer = 0 To StLanCfg.GetLength(0) - 1
                        If (StLanCfg(i).IPAddress <> EndLanCfg(i).IPAddress) Or _
                           (StLanCfg(i).Name <> EndLanCfg(i).Name) Then
                            svChangeFlag = 1
                            Exit For
                        End If
                    Next
                End If
            End If
            If PIdx <> -1 Then                   'ADD START 2011.08.26 FFT045
                Dim f As Boolean = False
                For idx1 = 0 To spdDataModelSheetIP.RowCount - 1
                    ' LAN rows take priority. The serial grid is searched only when no LAN row is
                    ' checked, which is the same order OK_Button_Click uses.
                    If spdDataModelSheetIP.GetValue(idx1, enmColIP.CheckBox) = True Then  'UPD 2011.09.13 IP,COM優先順位
                        listFlag = 1
                        listIdx1 = idx1
                        f = True
                        Exit For
                    End If
                Next
                If f = False Then
                    For idx2 = 0 To spdDataModelSheetCOM.RowCount - 1
                        If spdDataModelSheetCOM.GetValue(idx2, enmColCOM.CheckBox) = True Then  'UPD 2011.09.13 IP,COM優先順位
                            listFlag = 0
                            listIdx2 = idx2
                            f = True
                            Exit For
                        End If
                    Next
                End If
                ' All three values are compared whatever listFlag is. For example, a LAN row at
                ' index 2 saved as listFlag 1 and listIdx1 2 counts as a change if the check moves
                ' to LAN row 3, or if it moves to a serial row.
                If listFlag <> svListFlag Then
                    svChangeFlag = 1
                End If
                If listIdx1 <> svListIdx1 Then
                    svChangeFlag = 1
                End If
                If listIdx2 <> svListIdx2 Then
                    svChangeFlag = 1
                End If
            End If                                 'ADD END   2011.08.26 FFT045

            If (svChangeFlag = 1) Then
                If gMsgOut(44, "") <> 6 Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub FpSpreadIP_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpreadIP.ButtonClicked

        Dim columnIndex As Integer
        columnIndex = e.Column
        ' Clicks that are not on a column report -1 and are ignored.
        If columnIndex = -1 Then
            Exit Sub
        End If

        'CHG START 2012/11/19

        Dim sinfo As FarPoint.Win.Spread.StyleInfo
        ' Row -1 reads the style set for the whole column, so this asks whether the clicked column
        ' is the check column. If it is, edit mode is turned off right after the click.
        sinfo = spdStyleModelSheetIP.GetDirectInfo(-1, columnIndex, Nothing)

        If TypeOf sinfo.CellType Is CheckBoxCellType Then
            FpSpreadIP.EditMode = False
        End If

        'CHG END   2012/11/19
    End Sub

    ''' <summary>
    ''' Reacts to a change in the LAN grid's check column. Checking a row styles it as chosen,
    ''' clears and restyles every other checked LAN row and every checked serial row, shows the
    ''' heading, name and dotted address in the labels, and clears the USB box. Unchecking restyles
    ''' only that row and blanks the name and address labels, leaving Label4 as it was.
    ''' </summary>
    Private Sub FpSpreadIP_Sheet1_CellChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles FpSpreadIP_Sheet1.CellChanged

        If blProcessingFlag = True Then Exit Sub            'ADD 2013/12/13
        blProcessingFlag = True                             'ADD 2013/12/13
        Dim columnIndex, rowIndex As Integer
        columnIndex = e.Column
        rowIndex = e.Row
        Dim sinfo As FarPoint.Win.Spread.StyleInfo
        sinfo = spdStyleModelSheetIP.GetDirectInfo(-1, columnIndex, Nothing)
        ' Edits to the name or address cells fail this test and pass through with no effect.
        If TypeOf sinfo.CellType Is CheckBoxCellType Then
            Dim i, j As Integer
            If (spdDataModelSheetIP.GetValue(rowIndex, columnIndex) = True) Then
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("SelectText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("SelectCheck")
                For i = 0 To spdDataModelSheetIP.ColumnCount - 1
                    If i = 5 Then
                        spdStyleModelSheetIP.SetDirectInfo(rowIndex, i, StCb)
                    Else
                        spdStyleModelSheetIP.SetDirectInfo(rowIndex, i, StNm)
                    End If
                Next i

                ' Any other checked LAN row is unchecked and given the normal style pair, so at
                ' most one LAN row stays marked.
                For i = 0 To spdDataModelSheetIP.RowCount - 1
                    'ADD A003 2010/10/09 START
                    If spdDataModelSheetIP.GetValue(i, 5) = True And Not i = rowIndex Then
                        spdDataModelSheetIP.SetValue(i, 5, False)
                        StNm = FpSpreadIP.NamedStyles.Find("StyleText")
                        StCb = FpSpreadIP.NamedStyles.Find("StyleCheck")
                        For j = 0 To spdDataModelSheetIP.ColumnCount - 1
                            If j = 5 Then
                                spdStyleModelSheetIP.SetDirectInfo(i, j, StCb)
                            Else
                                spdStyleModelSheetIP.SetDirectInfo(i, j, StNm)
                            End If
                        Next j
                    End If
                    'ADD A003 2010/10/09 END
                Next i
                ' A LAN choice also clears every serial check, so across both grids only the row
                ' just checked remains marked.
                For i = 0 To spdDataModelSheetCOM.RowCount - 1
                    If spdDataModelSheetCOM.GetValue(i, 2) = True Then              'ADD A003 2010/10/09
                        spdDataModelSheetCOM.SetValue(i, 2, False)
                        StNm = FpSpreadCOM.NamedStyles.Find("StyleText")
                        StCb = FpSpreadCOM.NamedStyles.Find("StyleCheck")
                        For j = 0 To spdDataModelSheetCOM.ColumnCount - 1
                            If j = 2 Then
                                spdStyleModelSheetCOM.SetDirectInfo(i, j, StCb)
                            Else
                                spdStyleModelSheetCOM.SetDirectInfo(i, j, StNm)
                            End If
                        Next j
                    End If
                Next i
                Label4.Text = hd(1)
                LabelNm.Text = spdDataModelSheetIP.GetValue(rowIndex, enmColIP.Name)  'UPD-001 2011.08.26
                ' The label shows the address rebuilt from the four part cells in the same dotted
                ' form OK stores in COMM_.
                LabelIP.Text = spdDataModelSheetIP.GetValue(rowIndex, 1) & "." & spdDataModelSheetIP.GetValue(rowIndex, 2) & "." & spdDataModelSheetIP.GetValue(rowIndex, 3) & "." & spdDataModelSheetIP.GetValue(rowIndex, 4)
                ' Unchecking USB raises its CheckedChanged, which acts only when the box becomes
                ' checked, so nothing more is cleared.
                CheckBoxUSB.Checked = False

            Else
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("StyleText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("StyleCheck")
                For i = 0 To spdDataModelSheetIP.ColumnCount - 1
                    If i = 5 Then
                        spdStyleModelSheetIP.SetDirectInfo(rowIndex, i, StCb)
                    Else
                        spdStyleModelSheetIP.SetDirectInfo(rowIndex, i, StNm)
                    End If
                Next i
                LabelNm.Text = ""
                LabelIP.Text = ""
            End If
        End If
        blProcessingFlag = False            'ADD 2013/12/13
    End Sub
    Private Sub FpSpreadCOM_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpreadCOM.ButtonClicked

        Dim columnIndex As Integer
        columnIndex = e.Column
        If columnIndex = -1 Then
            Exit Sub
        End If


        'CHG START 2012/11/19
        Dim sinfo As FarPoint.Win.Spread.StyleInfo
        sinfo = spdStyleModelSheetCOM.GetDirectInfo(-1, columnIndex, Nothing)

        If TypeOf sinfo.CellType Is CheckBoxCellType Then
            FpSpreadCOM.EditMode = False
        End If

        'CHG END 2012/11/19
    End Sub

    ''' <summary>
    ''' Mirror of the LAN handler for the serial grid, with the check column at 2. A checked row
    ''' shows hd(3), its name and its port text, and clears every serial check but its own, every
    ''' LAN check and the USB box.
    ''' </summary>
    Private Sub FpSpreadCOM_Sheet1_CellChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles FpSpreadCOM_Sheet1.CellChanged

        If blProcessingFlag = True Then Exit Sub            'ADD 2013/12/13
        blProcessingFlag = True                             'ADD 2013/12/13
        Dim columnIndex, rowIndex As Integer

        columnIndex = e.Column
        rowIndex = e.Row

        Dim sinfo As FarPoint.Win.Spread.StyleInfo
        sinfo = spdStyleModelSheetCOM.GetDirectInfo(-1, columnIndex, Nothing)
        If TypeOf sinfo.CellType Is CheckBoxCellType Then
            Dim i, j As Integer
            If (spdDataModelSheetCOM.GetValue(rowIndex, columnIndex) = True) Then
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("SelectText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("SelectCheck")
                For i = 0 To spdDataModelSheetCOM.ColumnCount - 1
                    If i = 2 Then
                        spdStyleModelSheetCOM.SetDirectInfo(rowIndex, i, StCb)
                    Else
                        spdStyleModelSheetCOM.SetDirectInfo(rowIndex, i, StNm)
                    End If
                Next i

                For i = 0 To spdDataModelSheetCOM.RowCount - 1
                    'ADD A003 2010/10/09 START
                    If spdDataModelSheetCOM.GetValue(i, 2) = True And Not i = rowIndex Then
                        spdDataModelSheetCOM.SetValue(i, 2, False)
                        StNm = FpSpreadCOM.NamedStyles.Find("StyleText")
                        StCb = FpSpreadCOM.NamedStyles.Find("StyleCheck")
                        For j = 0 To spdDataModelSheetCOM.ColumnCount - 1
                            If j = 2 Then
                                spdStyleModelSheetCOM.SetDirectInfo(i, j, StCb)
                            Else
                                spdStyleModelSheetCOM.SetDirectInfo(i, j, StNm)
                            End If
                        Next j
                    End If
                    'ADD A003 2010/10/09 END
                Next i
                Label4.Text = hd(3)
                LabelNm.Text = spdDataModelSheetCOM.GetValue(rowIndex, 0)
                LabelIP.Text = spdDataModelSheetCOM.GetValue(rowIndex, 1)

                ' LAN checks are cleared here by storing 0 rather than False. 0 compares unequal
                ' to True, so the later tests in this form treat the row as unchecked.
                For i = 0 To spdDataModelSheetIP.RowCount - 1
                    If spdDataModelSheetIP.GetValue(i, 5) = True Then
                        spdDataModelSheetIP.SetValue(i, 5, 0)
                        StNm = FpSpreadIP.NamedStyles.Find("StyleText")
                        StCb = FpSpreadIP.NamedStyles.Find("StyleCheck")
                        For j = 0 To spdDataModelSheetIP.ColumnCount - 1
                            If j = 5 Then
                                spdStyleModelSheetIP.SetDirectInfo(i, j, StCb)
                            Else
                                spdStyleModelSheetIP.SetDirectInfo(i, j, StNm)
                            End If
                        Next j
                    End If
                Next i
                CheckBoxUSB.Checked = False
            Else
                ' Unchecking restyles only this row and blanks the name and port labels. Label4
                ' keeps its last heading.
                Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("StyleText")
                Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadCOM.NamedStyles.Find("StyleCheck")
                For i = 0 To spdDataModelSheetCOM.ColumnCount - 1
                    If i = 2 Then
                        spdStyleModelSheetCOM.SetDirectInfo(rowIndex, i, StCb)
                    Else
                        spdStyleModelSheetCOM.SetDirectInfo(rowIndex, i, StNm)
                    End If
                Next i
                LabelNm.Text = ""
                LabelIP.Text = ""
            End If
        End If
        blProcessingFlag = False            'ADD 2013/12/13
    End Sub
    Private Sub CheckBoxUSB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUSB.CheckedChanged
        '
        '**************************************   CheckBoxUSB_CheckedChanged  [V7]
        '
        ' NOTE     : if USB mode is checked then clear the LAN and serial port selections
        '
        ' History  : 2014/04/03
        '
        '********************************************************************************
        '
        If CheckBoxUSB.Checked = True Then
            ' When the box becomes checked, both labels show "USB" and the loops below clear every
            ' LAN and serial check and restore the normal styles. The style pair for each grid is
            ' looked up once, outside its loop. Unchecking the box changes nothing here.
            LabelNm.Text = "USB"
            LabelIP.Text = "USB"


            Dim StNm As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("StyleText")
            Dim StCb As FarPoint.Win.Spread.StyleInfo = FpSpreadIP.NamedStyles.Find("StyleCheck")
            For i = 0 To spdDataModelSheetIP.RowCount - 1
                If spdDataModelSheetIP.GetValue(i, 5) = True Then
                    spdDataModelSheetIP.SetValue(i, 5, 0)
                    For j = 0 To spdDataModelSheetIP.ColumnCount - 1
                        If j = 5 Then
                            spdStyleModelSheetIP.SetDirectInfo(i, j, StCb)
                        Else
                            spdStyleModelSheetIP.SetDirectInfo(i, j, StNm)
                        End If
                    Next j
                End If
            Next i


            StNm = FpSpreadCOM.NamedStyles.Find("StyleText")
            StCb = FpSpreadCOM.NamedStyles.Find("StyleCheck")
            For i = 0 To spdDataModelSheetCOM.RowCount - 1
                If spdDataModelSheetCOM.GetValue(i, 2) = True Then              'ADD A003 2010/10/09
                    spdDataModelSheetCOM.SetValue(i, 2, False)
                    For j = 0 To spdDataModelSheetCOM.ColumnCount - 1
                        If j = 2 Then
                            spdStyleModelSheetCOM.SetDirectInfo(i, j, StCb)
                        Else
                            spdStyleModelSheetCOM.SetDirectInfo(i, j, StNm)
                        End If
                    Next j
                End If
            Next i
        End If
    End Sub


    ''' <summary>
    ''' Blocks every tab change while the current spindle's Type is 0. With PIdx equal to -1, tabs
    ''' can always be changed.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting

        If PIdx <> -1 Then            'UPD FFT023 2011/07/04

            If (GL_System.Project(PIdx).Spindle(SIdx).Type = 0) Then     'ADD} 2011.08.15 FFT059
                e.Cancel = True
            End If

        End If                         'UPD FFT023 2011/07/04
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        '**  
        '*  Parameters:   sender
        '*                e
        '*  
        'ＩＰ設定でも　変更ボタンがなくなったのでＯＫボタンもグレーに                   '
        ' UpDate:  2014/06/18
        '********************************************************************************   

        If UserCheck() = False Then             'ADD 2012/06/22 V3.0
            ' Users who fail UserCheck never get OK enabled by this handler. For level 2 users,
            ' only tab 0 disables OK. For any other level, OK keeps the state it already had.
            OK_Button.Enabled = False           'ADD 2012/06/22 V3.0
        Else                                    'ADD 2012/06/22 V3.0
            If GL_UserLevel = 2 Then
                If TabControl1.SelectedIndex = 0 Then              'UPD FFT023 2011/07/04
                    OK_Button.Enabled = False
                Else
                    OK_Button.Enabled = True
                End If
            End If
        End If                                  'ADD 2012/06/22 V3.0
    End Sub


    ''' <summary>
    ''' Decides the chosen connection in the order USB, first checked LAN row, first checked serial
    ''' row. When PIdx is -1, a serial choice is not copied into COMM_, CName or PortNo, and no
    ''' choice is required. Otherwise a missing choice shows message 23 and leaves the dialog open.
    ''' After that, the project is marked updated, the grids are written back through sheetDataGet
    ''' and the dialog closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim A1Ok As Boolean = False
        Dim rowind As Integer

        If CheckBoxUSB.Checked = True Then
            ' USB wins over any checked grid row, and CName is left as it was.
            COMM_FLAG = 2
            COMM_ = "USB"
            A1Ok = True
        End If
        If A1Ok = False Then                    'UPD FFT023 2011/07/04
            For i = 0 To spdDataModelSheetIP.RowCount - 1
                If spdDataModelSheetIP.GetValue(i, 5) = True Then     'CHG 2011.08.16 FFT 047
                    COMM_FLAG = 1
                    COMM_ = spdDataModelSheetIP.GetValue(i, 1) & "." & spdDataModelSheetIP.GetValue(i, 2) & "." & spdDataModelSheetIP.GetValue(i, 3) & "." & spdDataModelSheetIP.GetValue(i, 4)
                    CName = spdDataModelSheetIP.GetValue(i, enmColIP.Name)  'UPD-001 2011.08.26
                    A1Ok = True
                    Exit For
                End If
            Next
        End If
        If A1Ok = False Then                    'UPD FFT023 2011/07/04
            ' rowind stays -1 when no serial row is checked, which the PIdx test below then
            ' reports.
            rowind = -1
            For i = 0 To spdDataModelSheetCOM.RowCount - 1
                If spdDataModelSheetCOM.GetValue(i, 2) = True Then
                    A1Ok = True
                    rowind = i
                    Exit For
                End If
            Next

            If PIdx <> -1 Then          'UPD FFT023 2011/07/04
                If A1Ok = False Then
                    gMsgOut(23, "")     'CHG 0to23}
                    Exit Sub
                End If

                COMM_FLAG = 0
                If rowind <> -1 Then
                    COMM_ = spdDataModelSheetCOM.GetValue(rowind, enmColCOM.COM)  'UPD FFT045 2011.09.05
                    ' Zero-based number from the port text: "COM3" gives Val("3") - 1 = 2. As in
                    ' sheetDataGet, a text shorter than four characters gives 0.
                    If (COMM_ = "") Or (COMM_.Length < 4) Then
                        PortNo = 0
                    Else
                        ' No 0 to 255 range check follows, so "COM0" gives PortNo -1 here, while
                        ' sheetDataGet stores 0 and clears the port text for the same row.
                        PortNo = Val(COMM_.Substring(3, COMM_.Length - 3)) - 1       'ADD FFT 2011.08.29
                    End If
                    CName = spdDataModelSheetCOM.GetValue(rowind, enmColCOM.Name)  'UPD-001 2011.08.26
                End If
            End If                      'UPD FFT023
        End If

        If PIdx <> -1 Then              'ADD FFT023 2011/07/04
            If A1Ok = False Then
                gMsgOut(23, "")     'CHG 0to23}
                Exit Sub
            End If
        End If

        ' Set before the globals are rewritten, and only when a project is in context.
        If PIdx <> -1 Then GL_System.Project(PIdx).Update = 1
        sheetDataGet()

        ' OkFlag is set before DialogResult, which may close the dialog at once (Mono), so
        ' FormClosing sees 1 and skips the unsaved-change prompt. Every early Exit Sub above
        ' leaves DialogResult unset and the dialog open.
        OkFlag = 1
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDel.Click

        ' Refuses to remove the last LAN row with message 22, so this button always leaves at
        ' least one row. Otherwise the active row is removed.
        If spdDataModelSheetIP.RowCount = 1 Then
            gMsgOut(22, "")  'CHG 0to22}
        Else

            ' 削除処理
            spdDataModelSheetIP.RemoveRow(FpSpreadIP_Sheet1.ActiveRow.Index)

        End If

    End Sub

    Private Sub ButtonDel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDel1.Click
        ' Same rule for the serial grid: the last row is kept, otherwise the active row is
        ' removed.
        If spdDataModelSheetCOM.RowCount = 1 Then
            gMsgOut(22, "")  'CHG 0to22}
        Else

            ' 削除処理
            spdDataModelSheetCOM.RemoveRow(FpSpreadCOM_Sheet1.ActiveRow.Index)

        End If
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        Dim i As Integer
        Dim ip() As String
        Dim rowind As Integer
        ' ### 初期化(Start)

        frmConnectionPortSetup1.Nm = ""
        ' Opens the LAN entry dialog empty and gives it every existing name and dotted address in
        ' eszOtherName and eszOtherIP, one slot per grid row.
        frmConnectionPortSetup1.Ip = ""
        Dim bound As Integer = spdDataModelSheetIP.RowCount
        ReDim frmConnectionPortSetup1.eszOtherName(bound - 1)
        ReDim frmConnectionPortSetup1.eszOtherIP(bound - 1)
        For i = 0 To bound - 1
            frmConnectionPortSetup1.eszOtherName(i) = spdDataModelSheetIP.GetValue(i, 0)
            frmConnectionPortSetup1.eszOtherIP(i) = spdDataModelSheetIP.GetValue(i, 1) + "." + spdDataModelSheetIP.GetValue(i, 2) + "." + spdDataModelSheetIP.GetValue(i, 3) + "." + spdDataModelSheetIP.GetValue(i, 4)
        Next
        ' ### 初期化(End)
        If frmConnectionPortSetup1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The returned address is split on dots into the four part cells of a new last row, so
            ' it needs at least four parts. The new row's check cell is left unset.
            ip = frmConnectionPortSetup1.Ip.Split(".")
            FpSpreadIP.SuspendLayout()
            spdDataModelSheetIP.RowCount += 1
            rowind = spdDataModelSheetIP.RowCount - 1
            spdDataModelSheetIP.SetValue(rowind, 0, frmConnectionPortSetup1.Nm)
            spdDataModelSheetIP.SetValue(rowind, 1, ip(0))
            spdDataModelSheetIP.SetValue(rowind, 2, ip(1))
            spdDataModelSheetIP.SetValue(rowind, 3, ip(2))
            spdDataModelSheetIP.SetValue(rowind, 4, ip(3))
            FpSpreadIP.ResumeLayout(True)
        End If
        ' The dialog is disposed whether or not OK was chosen. The next Add or Modify sets all of
        ' its fields again.
        frmConnectionPortSetup1.Dispose()
    End Sub

    Private Sub ButtonAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd1.Click
        Dim j, i, bound, bound1 As Integer
        ' ### 初期化(Start)

        frmConnectionPortSetUp2.Nm = ""
        frmConnectionPortSetUp2.Com = ""
        ' bound is fixed at 1, so the upper bound equals the row count minus one. With 3 rows,
        ' ReDim Preserve to 0 + 3 - 1 = 2 gives three slots, 0 to 2, and the loop overwrites all
        ' of them.
        bound = 0 + 1
        bound1 = spdDataModelSheetCOM.RowCount
        ReDim Preserve frmConnectionPortSetUp2.eszOtherName(bound - 1 + bound1 - 1)
        For i = 0 To bound1 - 1
            frmConnectionPortSetUp2.eszOtherName(bound - 1 + i) = spdDataModelSheetCOM.GetValue(i, 0)
        Next


        ' ### 初期化(End)
        If frmConnectionPortSetUp2.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' On OK, a new last row takes the returned name and port text. The port number is
            ' worked out later from that text by sheetDataGet.
            FpSpreadCOM.SuspendLayout()
            spdDataModelSheetCOM.RowCount += 1
            j = spdDataModelSheetCOM.RowCount - 1

            spdDataModelSheetCOM.SetValue(j, 0, frmConnectionPortSetUp2.Nm)
            spdDataModelSheetCOM.SetValue(j, 1, frmConnectionPortSetUp2.Com)

            FpSpreadCOM.ResumeLayout(True)
        End If
        frmConnectionPortSetUp2.Dispose()

    End Sub
    Private Sub ButtonMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMod.Click
        Dim ip() As String
        Dim rowind As Integer
        ' ### 初期化(Start)

        rowind = FpSpreadIP_Sheet1.ActiveRow.Index
        frmConnectionPortSetup1.Nm = spdDataModelSheetIP.GetValue(rowind, 0)
        frmConnectionPortSetup1.Ip = spdDataModelSheetIP.GetValue(rowind, 1) & "." & spdDataModelSheetIP.GetValue(rowind, 2) & "." & spdDataModelSheetIP.GetValue(rowind, 3) & "." & spdDataModelSheetIP.GetValue(rowind, 4)
        Dim bound As Integer = spdDataModelSheetIP.RowCount
        ReDim frmConnectionPortSetup1.eszOtherName(bound - 1)
        ReDim frmConnectionPortSetup1.eszOtherIP(bound - 1)

        For i = 0 To bound - 1
            frmConnectionPortSetup1.eszOtherName(i) = spdDataModelSheetIP.GetValue(i, 0)
            frmConnectionPortSetup1.eszOtherIP(i) = spdDataModelSheetIP.GetValue(i, 1) + "." + spdDataModelSheetIP.GetValue(i, 2) + "." + spdDataModelSheetIP.GetValue(i, 3) + "." + spdDataModelSheetIP.GetValue(i, 4)
        Next

        ' ### 初期化(End)
        If frmConnectionPortSetup1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ip = frmConnectionPortSetup1.Ip.Split(".")
            FpSpreadIP.SuspendLayout()
            ' The active row is read again after the dialog closes, and its name and four part
            ' cells are overwritten from the returned values.
            rowind = FpSpreadIP_Sheet1.ActiveRow.Index
            spdDataModelSheetIP.SetValue(rowind, 0, frmConnectionPortSetup1.Nm)
            spdDataModelSheetIP.SetValue(rowind, 1, ip(0))
            spdDataModelSheetIP.SetValue(rowind, 2, ip(1))
            spdDataModelSheetIP.SetValue(rowind, 3, ip(2))
            spdDataModelSheetIP.SetValue(rowind, 4, ip(3))
            FpSpreadIP.ResumeLayout(True)
        End If
        frmConnectionPortSetup1.Dispose()
    End Sub
    Private Sub ButtonMod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMod1.Click
        Dim i, cnt, bound, bound1 As Integer
        ' Fills the serial dialog with the active row's name and port text. The names of all rows
        ' are passed using the same bound arithmetic as ButtonAdd1_Click.
        cnt = FpSpreadCOM_Sheet1.ActiveRow.Index
        ' ### 初期化(Start)

        frmConnectionPortSetUp2.Nm = spdDataModelSheetCOM.GetValue(cnt, 0)
        frmConnectionPortSetUp2.Com = spdDataModelSheetCOM.GetValue(cnt, 1)
        bound = 0 + 1
        bound1 = spdDataModelSheetCOM.RowCount
        ReDim Preserve frmConnectionPortSetUp2.eszOtherName(bound - 1 + bound1 - 1)
        For i = 0 To bound1 - 1
            frmConnectionPortSetUp2.eszOtherName(bound - 1 + i) = spdDataModelSheetCOM.GetValue(i, 0)
        Next
        ' ### 初期化(End)

        If frmConnectionPortSetUp2.ShowDialog = Windows.Forms.DialogResult.OK Then

            FpSpreadCOM.SuspendLayout()
            ' The active row is read again after the dialog closes, and only its name and port
            ' cells are replaced. The check cell and styles stay as they were.
            cnt = FpSpreadCOM_Sheet1.ActiveRow.Index
            spdDataModelSheetCOM.SetValue(cnt, 0, frmConnectionPortSetUp2.Nm)
            spdDataModelSheetCOM.SetValue(cnt, 1, frmConnectionPortSetUp2.Com)

            FpSpreadCOM.ResumeLayout(True)
        End If
        frmConnectionPortSetUp2.Dispose()

    End Sub
End Class
