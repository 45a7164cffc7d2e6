''' <summary>
''' Captions of the monitor and history screens from the database.
''' </summary>
Partial Module MdlHNRCommon

    ''' <summary>
    ''' Sets the captions of a form and its controls from ControlDataForms for the current
    ''' language; a row naming the form sets the title bar, no rows keep the designer text.
    ''' </summary>
    Public Sub SetFormComponentName(ByVal frm As Form)
        Dim ds As DataSet = ModelDataBase.GetInstance().selectFormComponentName(frm.Name, gLang)
        Dim list() As Control
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            list = frm.Controls.Find(ds.Tables(0).Rows(i)(0).ToString, True)
            If list.Length > 0 Then
                list(0).Text = CStr(ds.Tables(0).Rows(i)(1))
            ElseIf ds.Tables(0).Rows(i)(0).ToString = frm.Name Then
                frm.Text = CStr(ds.Tables(0).Rows(i)(1))
            End If
        Next i
    End Sub

End Module
