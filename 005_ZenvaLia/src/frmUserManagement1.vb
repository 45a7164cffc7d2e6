' Edits one user account in a dialog. The OK button runs CheckData, which returns 0 for valid
' input, 1 for a password mismatch, or 2 for a reserved or existing name. ReplaceData moves a user
' record into or out of the controls.
Imports System.Math
Public Class frmUserManagement1
    Dim _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmUserManagement1_Load
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles User.TextChanged, Pas1.TextChanged, Pas2.TextChanged
        ' Only the user name decides whether OK is enabled; password edits just re-run this check.
        If User.Text <> "" Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click
        Select Case sender.tag
            Case 0      'OK
                If Pas1.Text = "" Then
                    ' An empty password is accepted only after a Yes answer to message 9.
                    If MdlCommon.gMsgOut(9, "") <> DialogResult.Yes Then Exit Sub
                End If
                Select Case CheckData()
                    Case 0
                        ' Code 0 closes the dialog with OK; codes 1 and 2 show a message and keep
                        ' it open.
                        Me.DialogResult = DialogResult.OK
                    Case 1
                        MdlCommon.gMsgOut(10, "")
                    Case 2
                        MdlCommon.gMsgOut(11, "")
                End Select
        End Select
    End Sub

    Private Function CheckData() As Integer
        ' Comparisons ignore case, so passwords differing only in letter case count as matching.
        If String.Compare(Pas1.Text, Pas2.Text, True) <> 0 Then Return 1
        If String.Compare(User.Text, My.Settings.AdministratorName, True) = 0 Then Return 2

        Dim ur As New USERFILE(0)

        frmUserLogon.ReadUserFile(ur)
        For i As Integer = 0 To ur.Cnt - 1
            If (String.Compare(User.Text, ur.R(i).Name, True) = 0) Then Return 2
        Next i
        Return 0
    End Function

    Public Sub ReplaceData(ByRef pUr As USERFILE.REC, ByVal iFlg As Integer)
        ' iFlg 0 fills the controls from pUr; any other value writes the controls back into pUr.
        If iFlg = 0 Then
            User.Text = pUr.Name
            Pas1.Text = pUr.Pass
            Pas2.Text = pUr.Pass
            If pUr.Leve = 3 Then '3:power user 2:user
                Lev1.Checked = True
            ElseIf pUr.Leve = 2 Then
                Lev2.Checked = True
            End If
        Else
            pUr.Name = User.Text
            pUr.Pass = Pas1.Text
            pUr.Pass = Pas2.Text
            ' If neither level is checked, pUr.Leve keeps its previous value.
            If Lev1.Checked Then
                pUr.Leve = 3
            ElseIf Lev2.Checked Then
                pUr.Leve = 2
            End If
        End If
    End Sub

End Class
