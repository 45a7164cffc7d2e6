' Shows a per-project message dialog whose title, text and button set come from a comma-separated
' entry in gMsgBoxData, and returns the answer through DialogResult. The caller must set idx and
' MsgNo before the form loads, since Load reads both. The button handlers record that a button was
' pressed, so the closing handler can tell a button close from any other close.
Imports ZenvaLia.MdlHeader
Imports ZenvaLia.MdlHNRHeader

Public Class frmMsgBox
    Public idx As Integer       'プロジェクトインデックス
    Public MsgNo As Integer     '関数コール時に渡されるメッセージ番号
    Private nStyle As Integer   'メッセージボタン数
    ''' <summary>
    ''' Set by each button handler before Close; if it is still False when the form closes, the
    ''' result is forced to Cancel.
    ''' </summary>
    Private bBtnOn As Boolean = False

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        bBtnOn = True

        ' Button1 answers Yes for every style except 2, where it is the lone OK button.
        If nStyle = 1 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        ElseIf nStyle = 2 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ElseIf nStyle = 3 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End If

        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        bBtnOn = True
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        bBtnOn = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmMsgBox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Covers closing from the title bar or the keyboard: with no button pressed, the caller
        ' sees Cancel.
        If bBtnOn = False Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub frmMsgBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strMsg As String
        Dim Msg() As String
        Dim mode As Boolean

        strMsg = gMsgBoxData(MsgNo)
        ' Index 2 holds the button style, 3 the window title and 4 the message; for example
        ' "x,y,3,Title,Text" gives a Yes/No/Cancel dialog titled Title. Text after a further comma
        ' is not shown.
        Msg = strMsg.Split(CChar(","))
        '----------------------------------------------
        ' レングス関連の対応 '09/5/28
        '　・プロジェクト名にコロンが入っていると
        ' Msg.GetLength(0)が５で返ってきてしまう
        ' テキストを丸めて処理
        '----------------------------------------------
        If Msg.GetLength(0) < 5 Then
            ' Pads the array to five elements so that indexes 3 and 4 exist; the added elements
            ' are Nothing.
            ReDim Preserve Msg(4)
        End If
        '----------------------------------------------

        mode = True
        ' Japanese captions are used only when gLang2 is "J" and the toggle type is not HA_OEM;
        ' otherwise the captions are English.
        If gLang2 <> "J" OrElse CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.HA_OEM Then
            mode = False
        End If

        ' Style 1 and any unrecognized number give Yes/No, 2 gives OK alone, and 3 gives
        ' Yes/No/Cancel.
        nStyle = Integer.Parse(Msg(2))
        If nStyle = 1 Then
            Button1.Visible = True
            Button2.Visible = True
            If mode = True Then
                Button1.Text = "はい(&Y)"
                Button2.Text = "いいえ(&N)"
            Else
                Button1.Text = "Yes(&Y)"
                Button2.Text = "No(&N)"
            End If
        ElseIf nStyle = 2 Then
            Button1.Visible = True
            Button1.Text = "OK"
            ' The single OK button takes Button2's horizontal position.
            Button1.Left = Button2.Left
        ElseIf nStyle = 3 Then
            Button1.Visible = True
            Button2.Visible = True
            Button3.Visible = True
            If mode = True Then
                Button1.Text = "はい(&Y)"
                Button2.Text = "いいえ(&N)"
                Button3.Text = "キャンセル"
            Else
                Button1.Text = "Yes(&Y)"
                Button2.Text = "No(&N)"
                Button3.Text = "Cancel"
            End If
        Else
            Button1.Visible = True
            Button2.Visible = True
            If mode = True Then
                Button1.Text = "はい(&Y)"
                Button2.Text = "いいえ(&N)"
            Else
                Button1.Text = "Yes(&Y)"
                Button2.Text = "No(&N)"
            End If
        End If

        Me.Text = Msg(3)
        ' idx must be a valid index into both GL_System.Project and GL_TabCtrl.
        Label1.Text = GL_System.Project(idx).Name       'プロジェクト名
        Label2.Text = Msg(4)                            'メッセージ
        Label3.BackColor = GL_TabCtrl(idx).BackColor    'プロジェクト背景色
    End Sub
End Class
