''' <summary>
''' Loads caption text from the model database for this form's name in the current language and
''' applies each row to the matching control or to the form caption. Its button only sets the shared
''' flag gSortBreak to 1. Nothing in this form reads or resets that flag.
''' </summary>
Public Class frmWaitSort

    Private Sub frmWaitSort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '---< ﾊﾟﾗﾒｰﾀ表示 2008/2/14 >---
        Dim mdb As ModelDataBase
        Dim ds As DataSet
        mdb = ModelDataBase.GetInstance()
        ds = mdb.selectFormComponentName(Me.Name, gLang)


        If ds.Tables(0).Rows.Count > 0 Then
            Dim ctrls() As System.Windows.Forms.Control               '追加
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Column 0 holds a control name, searched recursively through nested containers.
                ' Column 1 supplies the text, and only the first match gets it.
                ctrls = Me.Controls.Find(ds.Tables(0).Rows(i).Item(0).ToString(), True)
                If ctrls.Length > 0 Then
                    ctrls(0).Text = CStr(ds.Tables(0).Rows(i).Item(1))
                Else
                    ' Controls.Find searches only child controls, so a row naming the form itself
                    ' sets the window caption instead.
                    If ds.Tables(0).Rows(i).Item(0).ToString() = Me.Name Then
                        Me.Text = CStr(ds.Tables(0).Rows(i).Item(1))
                    End If
                End If
            Next
        End If

        Exit Sub
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        gSortBreak = 1
    End Sub
End Class
