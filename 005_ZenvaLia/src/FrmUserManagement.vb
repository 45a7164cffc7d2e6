' Manages a grid of user accounts, where each row holds a name, a level label, the numeric level
' and a password. ReplaceData moves rows between the grid and the user file in either direction,
' and the security checkbox mirrors GL_StartIni.SECURITY_ON. A single click handler checks each
' button's Tag to add, delete, close or save. Adds and successful deletes set Touch, so closing
' the form asks whether to save first.
Imports FarPoint.Win.Spread

Public Class FrmUserManagement
    ''' <summary>
    ''' Set to 1 after an add or a successful delete, and checked by the close button to decide
    ''' whether to offer saving.
    ''' </summary>
    Dim Touch As Integer = 0
    Dim blProcessingFlag As Boolean = True
    'Fpspreadオブジェクト用
    Dim _fm As clsFormOption
    Private spdDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    Private spdStyleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
    Private spdAxisModelCol As FarPoint.Win.Spread.Model.DefaultSheetAxisModel
    Private spdSpanModel As FarPoint.Win.Spread.Model.DefaultSheetSpanModel

    ''' <summary>
    ''' Indexed by the numeric level, so levels 2 and 3 show as User and Power User while levels 0
    ''' and 1 show blank.
    ''' </summary>
    Private userSelectName() As String = {"", "", "User", "Power User"}

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmUserManagement_Load
    End Sub

    Private Sub FrmUserManagement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        gFrmPosSize(Me, 1, 1, -1)
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click, Btn_Del.Click, Btn_New.Click, Btn_OK.Click
        ' Tag values are 0 for add, 1 for delete, 2 for close and 3 for OK.
        Select Case sender.tag
            Case 0
                Dim frmUserDialog As New frmUserManagement1
                Dim res As DialogResult = frmUserDialog.ShowDialog(Me)

                If res = DialogResult.OK Then
                    Dim REC As USERFILE.REC = Nothing
                    ' The dialog fills REC, and the new row uses the same column order that
                    ' ReplaceData reads back when saving.
                    frmUserDialog.ReplaceData(REC, 1)
                    spdDataModel.RowCount += 1
                    spdDataModel.SetValue(spdDataModel.RowCount - 1, 0, REC.Name)
                    spdDataModel.SetValue(spdDataModel.RowCount - 1, 1, userSelectName(REC.Leve))
                    spdDataModel.SetValue(spdDataModel.RowCount - 1, 2, REC.Leve)
                    spdDataModel.SetValue(spdDataModel.RowCount - 1, 3, REC.Pass)
                    If spdDataModel.RowCount > 0 Then
                        Btn_Del.Enabled = True
                    End If
                    Touch = 1
                End If
                frmUserDialog.Dispose()
            Case 1
                If gMsgOut(12, "") = vbYes Then
                    If Me.DeleteUser() = 0 Then
                        Touch = 1
                    End If
                End If
            Case 2
                If Touch Then
                    If gMsgOut(13, "") = vbYes Then Call Me.ReplaceData(1)
                End If
                Me.Close()
            Case 3
                Call Me.ReplaceData(1)
                DialogResult = System.Windows.Forms.DialogResult.OK
                ' With security off, the current user is given level 3 before the main form
                ' refreshes its security settings.
                If GL_StartIni.SECURITY_ON <> 1 Then
                    GL_UserLevel = 3
                End If
                frmMdiMain.securitySetting()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Returns 1 and leaves the grid unchanged when the active row is the only level-3 user, so the
    ''' last Power User cannot be removed here. For example, with two level-3 rows cnt reaches 2 and
    ''' the row is removed, returning 0.
    ''' </summary>
    Private Function DeleteUser() As Integer
        If Integer.Parse(CStr(spdDataModel.GetValue(FpSpread_Sheet1.ActiveRow.Index, 2))) = 3 Then
            Dim cnt As Integer = 0
            For y As Integer = 0 To spdDataModel.RowCount - 1
                If Integer.Parse(CStr(spdDataModel.GetValue(y, 2))) = 3 Then
                    cnt += 1
                End If
            Next
            If cnt = 1 Then
                gMsgOut(14, "")
                Return 1
            End If
        End If
        spdDataModel.RemoveRows(FpSpread_Sheet1.ActiveRow.Index, 1)
        If spdDataModel.RowCount < 1 Then
            Btn_Del.Enabled = False
        End If
        Return 0
    End Function

    ''' <summary>
    ''' An iFlg of 0 loads the user file into the grid and sets the checkbox. Any other value
    ''' rebuilds a USERFILE from columns 0, 2 and 3 of every row and writes it out.
    ''' </summary>
    Private Sub ReplaceData(ByVal iFlg As Integer)
        If iFlg = 0 Then
            Dim USER As New USERFILE(0)
            frmUserLogon.ReadUserFile(USER)
            spdDataModel.RowCount = USER.Cnt
            For i As Integer = 0 To USER.Cnt - 1
                spdDataModel.SetValue(i, 0, USER.R(i).Name)
                spdDataModel.SetValue(i, 1, userSelectName(USER.R(i).Leve))
                spdDataModel.SetValue(i, 2, USER.R(i).Leve)
                spdDataModel.SetValue(i, 3, USER.R(i).Pass)
            Next
            If GL_StartIni.SECURITY_ON = 1 Then
                Chk.Checked = True
            Else
                Chk.Checked = False
            End If
        Else
            Dim USER As New USERFILE(spdDataModel.RowCount)
            USER.Cnt = spdDataModel.RowCount
            For i As Integer = 0 To spdDataModel.RowCount - 1
                ' Column 1 is skipped because it is only a label derived from the level in column
                ' 2.
                USER.R(i).Name = spdDataModel.GetValue(i, 0)
                USER.R(i).Leve = spdDataModel.GetValue(i, 2)
                USER.R(i).Pass = spdDataModel.GetValue(i, 3)

            Next
            If Chk.Checked = True Then
                GL_StartIni.SECURITY_ON = 1
            Else
                GL_StartIni.SECURITY_ON = 0
            End If

            frmUserLogon.WriteUserFile(USER)
        End If

    End Sub
End Class
