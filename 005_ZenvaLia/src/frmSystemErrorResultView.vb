Imports Hnr2K
Imports System.IO

''' <summary>
''' システムエラー履歴: reads the error log (mbSysErr, newest first) of the chosen spindles and
''' lists date, error code, its text, spindle and tool serial; saves and reads it as a file and
''' prints it.
''' </summary>
Public Class frmSystemErrorResultView

    ' 列: No., 日時, コード, エラー, SPD, ツールシリアル
    Private Const COL_NO As Integer = 0
    Private Const COL_DATE As Integer = 1
    Private Const COL_CODE As Integer = 2
    Private Const COL_MSG As Integer = 3
    Private Const COL_SPD As Integer = 4
    Private Const COL_SERIAL As Integer = 5

    Public PIdx As Integer
    Public SIdx As Integer
    Private _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Marks the spindle's window as open, takes the captions, fills the spindle selector and
    ''' restores the window position.
    ''' </summary>
    Private Sub frmSystemErrorResultView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmSystemErrorResultView_Flag = True

        ' 軸選択: row 0 is all spindles, row n spindle n - 1
        Dim strarr(GL_System.Project(PIdx).SpindleCnt - 1) As String
        For i As Integer = 0 To GL_System.Project(PIdx).SpindleCnt - 1
            strarr(i) = GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS.ToString
        Next i
        UctIdSelector.Setup(uctIdJobChSelector.SheetKind.ID, GL_System.Project(PIdx).SpindleCnt + 1, strarr, Nothing, Nothing)

        gFrmPosSize(Me, 0, 0, -1)
    End Sub

    ''' <summary>
    ''' Clears the open flag of Spindle(SIdx) and stores the window position.
    ''' </summary>
    Private Sub frmSystemErrorResultView_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        GL_System.Project(PIdx).Spindle(SIdx).frmSystemErrorResultView_Flag = False
        gFrmPosSize(Me, 1, 0, -1)
    End Sub

    ''' <summary>
    ''' A read in progress (Close disabled) keeps the form open unless the program is closing.
    ''' </summary>
    Private Sub frmSystemErrorResultView_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Cancel_Button.Enabled = False And GL_CloseFlag = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Spindle indexes chosen in the selector (all when row 0 is ticked).
    ''' </summary>
    Private Function SelectedSpindles() As List(Of Integer)
        Dim lst As New List(Of Integer)
        For i As Integer = 0 To GL_System.Project(PIdx).SpindleCnt - 1
            If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) OrElse UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                lst.Add(i)
            End If
        Next i
        Return lst
    End Function

    ''' <summary>
    ''' Adds one error to the end of the list.
    ''' </summary>
    Private Sub AddRow(ByVal dateText As String, ByVal code As Integer, ByVal spd As String, ByVal serial As String)
        With FpSpread_SheetSysErr
            .RowCount = .RowCount + 1
            Dim r As Integer = .RowCount - 1
            .Cells(r, COL_NO).Text = .RowCount.ToString
            .Cells(r, COL_DATE).Text = dateText
            .Cells(r, COL_CODE).Text = code.ToString
            .Cells(r, COL_MSG).Text = GetSysErrorMsg(code, GL_System.Project(PIdx).ControllerType)
            .Cells(r, COL_SPD).Text = spd
            .Cells(r, COL_SERIAL).Text = serial
        End With
        LabelCount.Text = FpSpread_SheetSysErr.RowCount.ToString
    End Sub

    ''' <summary>
    ''' Reads the error log of every chosen spindle from the controller and lists it.
    ''' </summary>
    Private Sub ButtonCtlRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCtlRead.Click
        Dim spList As List(Of Integer) = SelectedSpindles()
        If spList.Count = 0 Then
            gMsgOut(148, "")
            Exit Sub
        End If

        ButtonCtlRead.Enabled = False
        Cancel_Button.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        FpSpread_SheetSysErr.RowCount = 0
        LabelCount.Text = ""
        Application.DoEvents()

        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = True Then
            Dim obj As New mbSysErr(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            For Each sp As Integer In spList
                Dim id As Integer = GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS
                CheckPortBusy(GL_System.Project(PIdx), id, Me.Name)
                Dim cnt As Integer = obj.ReadSysErr(id)
                ReleasePortBusy(GL_System.Project(PIdx), id)
                For i As Integer = 1 To cnt
                    Dim ent As mbSysErr.SysErrEntity = obj.Item(i)
                    AddRow(ent.DateAndTime.ToString("yyyy/MM/dd HH:mm:ss"), ent.ErrorCode, id.ToString, ent.ToolSerial)
                Next i
            Next sp
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
        End If

        Cursor.Current = Cursors.Default
        ButtonCtlRead.Enabled = True
        Cancel_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the list to a file chosen by the user.
    ''' </summary>
    Private Sub ButtonFW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonFW.Click
        If FpSpread_SheetSysErr.RowCount = 0 Then
            gMsgOut(38, "")
            Exit Sub
        End If

        Dim strPath As String = Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_SYSTEMNG)
        If Microsoft.VisualBasic.Right(strPath, 1) <> "\" Then strPath = strPath & "\"
        Dim strIni As String = strPath & "*INIT*.*"
        If SaveFileNameSelect(Me, gCommonMsgData(38), strIni, FILE_SYSTEMNG_HEAD & Now.ToString("yyyy-MM-dd-HHmmss")) <> DialogResult.OK Then
            Exit Sub
        End If
        GL_System.Project(PIdx).iniFile.FILE_SYSTEMNG = strIni

        WriteSysErrFile(strIni)
    End Sub

    ''' <summary>
    ''' Reads a list saved by ButtonFW_Click; the error texts come from the current language.
    ''' </summary>
    Private Sub ButtonFR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonFR.Click
        Dim fileName As String = ""
        If OpenFileNameSelect(Me, gCommonMsgData(38), fileName, GL_System.Project(PIdx).iniFile.FILE_SYSTEMNG) <> DialogResult.OK Then
            Exit Sub
        End If
        If HNRFileCheck(fileName, FILE_SYSTEMNG_HEAD) <> 0 Then Exit Sub
        GL_System.Project(PIdx).iniFile.FILE_SYSTEMNG = fileName

        ReadSysErrFile(fileName)
    End Sub

    ''' <summary>
    ''' Writes the list: the file tag (FILE_SYSTEMNG_HEAD), the version, then one line each error
    ''' (date, code, spindle, tool serial).
    ''' </summary>
    Private Function WriteSysErrFile(ByVal fileName As String) As Boolean
        Dim sw As StreamWriter
        Try
            sw = New StreamWriter(fileName, False, System.Text.Encoding.Default)
        Catch ex As Exception
            gMsgOut(36, "")
            Return False
        End Try
        sw.Write(FILE_SYSTEMNG_HEAD & vbCrLf)
        sw.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) & vbCrLf)
        With FpSpread_SheetSysErr
            For r As Integer = 0 To .RowCount - 1
                sw.Write(.Cells(r, COL_DATE).Text & "," & .Cells(r, COL_CODE).Text & "," & .Cells(r, COL_SPD).Text & "," & .Cells(r, COL_SERIAL).Text & vbCrLf)
            Next r
        End With
        sw.Close()
        Return True
    End Function

    ''' <summary>
    ''' Lists the errors of a file written by WriteSysErrFile.
    ''' </summary>
    Private Sub ReadSysErrFile(ByVal fileName As String)
        FpSpread_SheetSysErr.RowCount = 0
        LabelCount.Text = ""
        Using sr As New StreamReader(fileName, System.Text.Encoding.Default)
            sr.ReadLine()   ' tag
            sr.ReadLine()   ' version
            Do While sr.Peek() <> -1
                Dim f() As String = sr.ReadLine().Split(","c)
                If f.Length < 4 Then Continue Do
                AddRow(f(0), CInt(Val(f(1))), f(2), f(3))
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Prints the list (PrintDataOutErrRireki) with the chosen spindles in its title.
    ''' </summary>
    Private Sub ButtonPri_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPri.Click
        Dim spdl(UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1) As Integer
        For i As Integer = 0 To spdl.Length - 1
            spdl(i) = IIf(UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i), 1, 0)
        Next i
        If PrintDataOutErrRireki(FpSpread_SheetSysErr, GL_System.Project(PIdx), spdl) Then
            PrintOutMultiYoko(GetBRIRITECSystemPath("\Temp") & PRINT_SystemErrorHistory, 1.0F)
        Else
            '印刷するデータはない
            gMsgOut(31, "")
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
