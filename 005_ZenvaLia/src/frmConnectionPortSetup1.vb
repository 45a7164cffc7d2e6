' Dialog for entering a device name and IP address, either as a new entry or as a copy of an
' existing one. The caller sets Nm, Ip, eszOtherName and eszOtherIP before showing it. Load
' localizes the captions and prefills the text boxes. OK validates the input against the other
' entries, writes the normalized values back into Nm and Ip, and closes with OK.
Imports System.IO
Imports Hnrcommon

Public Class frmConnectionPortSetup1

    ''' <summary>
    ''' Nm and Ip serve as both prefill input and result output; their original values also exempt
    ''' the entry's own name and IP from the duplicate checks.
    ''' </summary>
    Public Nm As String
    Public Ip As String

    Private hd() As String
    ''' <summary>
    ''' eszOtherName and eszOtherIP must be assigned before OK is clicked, because GetLength on
    ''' Nothing throws.
    ''' </summary>
    Public eszOtherName() As String
    Public eszOtherIP() As String


    Private Sub frmConnectionPortSetup1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim db As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = db.selectFormComponentName(Me.Name, gLang)
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Column 0 is a control name (searched recursively) and column 1 its text; a row
                ' naming the form itself sets the caption instead.
                Dim ctrls() As Control = Me.Controls.Find(ds.Tables(0).Rows(i)(0).ToString(), True)
                If ctrls.Length > 0 Then
                    ctrls(0).Text = CType(ds.Tables(0).Rows(i)(1), String)
                Else
                    If ds.Tables(0).Rows(i)(0).ToString = Me.Name Then
                        Me.Text = CType(ds.Tables(0).Rows(i)(1), String)
                    End If
                End If
            Next
        End If
        '
        hd = ConstandDataReadDB("frmConnectionPortSetup1")
        ' This title replaces any localized caption set above: both empty picks hd(0), otherwise
        ' hd(1).
        If Nm = "" And Ip = "" Then
            '新規作成
            Me.Text = hd(0)
        Else
            'コピー
            Me.Text = hd(1)
        End If
        Me.TextBoxNm.Text = Nm
        Me.TextBoxIP.Text = Ip
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim eszip As String = Me.TextBoxIP.Text
        If Not IpAddrCheck(eszip) Then
            gMsgOut(3, "")
            Exit Sub
        End If
        Me.TextBoxIP.Text = eszip

        If Me.TextBoxNm.Text = "" Or Me.TextBoxIP.Text = "" Then
            '装置名が未入力
            gMsgOut(3, "")
            Exit Sub
        End If
        Dim i As Integer
        If Me.eszOtherName.GetLength(0) >= 1 Then
            For i = 0 To Me.eszOtherName.GetLength(0) - 1
                ' Both sides are trimmed, but the own-name exemption compares against the
                ' untrimmed Nm.
                If Me.TextBoxNm.Text.Trim = Me.eszOtherName(i).Trim And Me.TextBoxNm.Text.Trim <> Me.Nm Then
                    gMsgOut(110, "")
                    Exit Sub
                End If
            Next
        End If

        If Me.eszOtherIP.GetLength(0) >= 1 Then
            For i = 0 To Me.eszOtherIP.GetLength(0) - 1
                ' Stored addresses that fail IpAddrCheck are skipped, so they never block a match.
                If IpAddrCheck(Me.eszOtherIP(i)) Then
                    '既存と同じIPアドレス
                    If eszip = Me.eszOtherIP(i) And eszip <> Me.Ip Then
                        gMsgOut(113, "")
                        Exit Sub
                    End If
                End If
            Next
        End If

        ' The name is rejected if it contains any character that is invalid in a file name.
        Dim invalidChars As Char() = Path.GetInvalidFileNameChars()
        For Each c As Char In invalidChars
            If Me.TextBoxNm.Text.IndexOf(c) > -1 Then
                '放棄キャラクター
                gMsgOut(142, "")
                Exit Sub
            End If
        Next c


        Dim sworkAr() As String
        sworkAr = Me.TextBoxIP.Text.Split("."c)
        If sworkAr.GetLength(0) < 4 Then
            '4つに別れない場合
            gMsgOut(3, "")
            Exit Sub
        End If
        Me.Ip = Val(sworkAr(0)).ToString & "." & Val(sworkAr(1)).ToString & "." & Val(sworkAr(2)).ToString & "." & Val(sworkAr(3)).ToString

        Me.Nm = Me.TextBoxNm.Text

        ' Every failed check exits before this line, so the dialog stays open until the input is
        ' valid.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
End Class
