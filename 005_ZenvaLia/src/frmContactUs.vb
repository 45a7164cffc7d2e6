''' <summary>
''' Contact form that, on load, sets its control captions and window title from text fetched for the
''' current language, and closes on OK.
''' </summary>
Public Class frmContactUs

  Private Sub frmContactUs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim dbCon As ModelDataBase
    Dim compo() As Control
    Dim ds As DataSet

    Cursor.Current = Cursors.WaitCursor

    dbCon = ModelDataBase.GetInstance
    ds = dbCon.selectFormComponentName(Me.Name, MdlHeader.gLang)
    If ds.Tables(0).Rows.Count > 0 Then
      For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
        ' Searches all nested controls by the name in column 0; only the first match takes column
        ' 1's text.
        compo = Me.Controls.Find(ds.Tables(0).Rows(i).Item(0).ToString, True)
        If compo.Length > 0 Then
          compo(0).Text = CStr(ds.Tables(0).Rows(i).Item(1))
        Else
          ' The form's own name matches no child control, so that row sets the window title.
          If ds.Tables(0).Rows(i).Item(0).ToString = Me.Name Then
            Me.Text = CStr(ds.Tables(0).Rows(i).Item(1))
          End If
        End If
      Next
    End If

    Me.StartPosition = FormStartPosition.CenterScreen
    Application.DoEvents()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Me.Close()

  End Sub
End Class
