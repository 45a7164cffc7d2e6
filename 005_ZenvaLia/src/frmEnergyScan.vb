' Runs a wireless energy scan for one spindle of one project, shows each channel's status in a
' spreadsheet, and saves the table as comma-separated text. The start button opens the project
' port, clears the grid and passes EnergyScanBody to a modeless progress dialog as its work
' function. That function reserves the station, runs the check and the read, reports errors,
' releases the station and fills the rows through ResultDisp. PIdx and SIdx must be set before
' use, because every handler indexes GL_System with them.
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlHeader
Imports ZenvaLia.MdlCommon

Partial Public Class frmEnergyScan

    '----------------------------------------------------------------------------------
    ' enum
    '----------------------------------------------------------------------------------
    Private Enum enmSheetCol
        ''' <summary>
        ''' Column indexes into the sheet model: Ch is column 0, and the two status columns are 1
        ''' and 2.
        ''' </summary>
        Ch = 0
        IfWirelessSts
        ToolWirelessSts
    End Enum

    '----------------------------------------------------------------------------------
    ' Friend
    '----------------------------------------------------------------------------------
    ' Project index
    Public PIdx As Integer
    ''' <summary>
    ''' Spindle index within the project; together with PIdx it selects the GL_System entries that
    ''' every handler reads and writes.
    ''' </summary>
    Public SIdx As Integer


    '----------------------------------------------------------------------------------
    ' 変数
    '----------------------------------------------------------------------------------
    Private spdDataModelSheet As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    Private _fm As clsFormOption
    ''' <summary>
    ''' Message texts; element 0 becomes the progress dialog's message.
    ''' </summary>
    Private hd() As String


    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        AddHandler Me.Load, AddressOf frmEnergyScan_Load
    End Sub


#Region "フォームロード時・クロース時"
    '----------------------------------------------------------------------------------
    ' 関数名 : Form_Closed
    ' 機能   : フォームクローズ時処理
    ' 引数   : ARG1 - イベント発生源
    '        : ARG2 - イベント引数
    ' 備考   : なし
    '----------------------------------------------------------------------------------
    Private Sub frmEnergyScan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GL_System.Project(PIdx).Spindle(SIdx).frmEnergyScan_Flag = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '----------------------------------------------------------------------------------
    ' 関数名 : Form_Closing
    ' 機能   : フォームクロージング処理
    ' 引数   : ARG1 - イベント発生源
    '        : ARG2 - イベント引数
    ' 備考   : 
    '----------------------------------------------------------------------------------
    Private Sub frmEnergyScan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing
        Dim st As New StackTrace(True)
        ' Reads the method name seven frames up the call stack; when it is DefFrameProc and the
        ' form has an MDI parent, the handler exits early.
        Dim MethodeName As String = st.GetFrame(7).GetMethod.Name

        If MethodeName = "DefFrameProc" Then
            If Me.ParentForm IsNot Nothing Then
                Exit Sub
            End If
        End If

    End Sub
#End Region


    Private Sub ButtonSt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Me.Enabled = False
        Application.DoEvents()
        ' If the port cannot be opened, the form is re-enabled and the scan is abandoned before
        ' any data is cleared.
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = False Then Me.Enabled = True : Exit Sub
        Application.DoEvents()

        ' Old results are cleared first, so a failed scan leaves row 0 empty and the save button
        ' refuses to write.
        dataClear()

        'frmProgress対応
        Dim DialogProgress As New frmProgress
        With DialogProgress
            .UserFunc = New frmProgress.UserFuncDelegate() {AddressOf EnergyScanBody}
            .Message = hd(0)
            .Style = ProgressBarStyle.Marquee
            .Show(MdiParent, False)  'モードレス
        End With

        ProjectPortClose(GL_System.Project(PIdx), 0, True)
        Me.Enabled = True
        Application.DoEvents()
    End Sub

    Function EnergyScanBody(ByRef progress As frmProgress, ByRef paramObj As Object) As Integer
        Dim dst As Integer  ' Station number
        Dim res As Integer

        dst = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        ' The scanner always uses spindle 0's handle, while the station address comes from spindle
        ' SIdx's parameters.
        Dim obj As New Hnr2K.mbEnergyScan(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
        ' Marks the station busy; it is released below whatever code res holds.
        CheckPortBusy(GL_System.Project(PIdx), dst, "frmEnergyScan" + SIdx.ToString("00"))

        res = obj.WirelessCheck(dst)
        ' The result is read only when the check returns 1; any other code goes straight to
        ' PortError, and the rows are filled only if the final code is 1.
        If res = 1 Then
            res = obj.ReadWirelessResult(dst)
        End If
        Call PortError(res, dst, GL_System.Project(PIdx).Name)
        Call ReleasePortBusy(GL_System.Project(PIdx), dst)

        If res = 1 Then
            ResultDisp(obj)
        End If

        Return res
    End Function

    Private Sub ResultDisp(ByVal hnrEnergyScan As Hnr2K.mbEnergyScan)
        Dim i As Integer
        Dim ch As Integer

        i = 0
        ' Channels 11 to 25 map to rows 0 to 14: channel 11 goes to row 0 and channel 25 to row
        ' 14. The Ch column is not written here.
        For ch = 11 To 25
            spdDataModelSheet.SetValue(i, enmSheetCol.IfWirelessSts, hnrEnergyScan.strWirelessSts(ch))
            spdDataModelSheet.SetValue(i, enmSheetCol.ToolWirelessSts, hnrEnergyScan.strToolWirelessSts(ch))
            i = i + 1
        Next
    End Sub

    Private Sub dataClear()
        'スプレッドの表示値をクリア
        spdDataModelSheet.Clear(0, enmSheetCol.IfWirelessSts, spdDataModelSheet.RowCount, spdDataModelSheet.ColumnCount - 1)
    End Sub

    Private Sub FpSpread_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FpSpread.Enter
        Me.FpSpread.FindForm.Activate() 'Cell active
    End Sub


    Private Sub btnFileSave_Click(sender As Object, e As EventArgs) Handles btnFileSave.Click
        Dim fileNm As String
        Dim dirNm As String

        ' An empty status cell in row 0 means there is no scan result, so message 38 is shown
        ' instead of a save dialog.
        If Not IsNothing(spdDataModelSheet.GetValue(0, enmSheetCol.IfWirelessSts)) Then
            dirNm = (IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_DATAENERGYSCANRESULT))

            ' Ensures a trailing backslash before the file pattern is appended.
            If Microsoft.VisualBasic.Right(dirNm, 1) <> "\" Then
                dirNm += "\"
            End If

            fileNm = dirNm + "*INIT*.*"

            ' The suggested name carries a yyyy-MM-dd-HHmmss timestamp; on OK the path is stored
            ' in both the project's settings and GL_StartIni.
            If MdlHNRCommon.SaveFileNameSelect(Me, gCommonMsgData(32), fileNm, "EH2_EnergyScan_" + (Now.ToString("yyyy-MM-dd-HHmmss"))) = Windows.Forms.DialogResult.OK Then
                GL_System.Project(PIdx).iniFile.FILE_DATAENERGYSCANRESULT = fileNm
                fileWriteEnergyScanResult(fileNm)
                GL_StartIni.FILE_DATAENERGYSCANRESULT = GL_System.Project(PIdx).iniFile.FILE_DATAENERGYSCANRESULT
            End If

        Else
            gMsgOut(38, "")
        End If
    End Sub


    Private Function fileWriteEnergyScanResult(ByVal fnm As String) As Boolean
        Dim ret As Boolean = True
        Dim stm As IO.StreamWriter
        Try
            ' Overwrites any existing file using the system default encoding; if opening fails,
            ' message 36 is shown and False is returned.
            stm = New IO.StreamWriter(fnm, False, System.Text.Encoding.Default)
        Catch ex As Exception
            gMsgOut(36, "")
            Return False
        End Try

        Dim i As Integer
        Dim j As Integer
        Dim str As String

        Try
        stm.Write("EH2_EnergyScan_" + vbCrLf)
        ' The second line is the version as three two-digit fields, for example 01.02.03.
        stm.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) + vbCrLf)
        str = ""
        With FpSpread_Sheet1
            str = ""
            ' Writes the header row, then every grid row; each cell is followed by a comma, so
            ' every line ends with one.
            For j = 0 To .ColumnCount - 1
                str = str & .ColumnHeader.Cells(0, j).Text & ","
            Next
            stm.Write(str + vbCrLf)

            For i = 0 To .RowCount - 1
                str = ""
                For j = 0 To .ColumnCount - 1
                    str = str & .Cells(i, j).Text & ","
                Next
                stm.Write(str + vbCrLf)
            Next
        End With

        Finally
        ' The writer is closed even when a write throws, and the exception then propagates; ret
        ' itself is never set to False.
        stm.Close()
        End Try

        Return ret
    End Function

End Class
