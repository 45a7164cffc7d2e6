''' <summary>
''' Captions of the monitor and history screens from the database.
''' </summary>
Partial Module MdlHNRCommon

    ''' <summary>
    ''' Sets the captions of a form, its controls, menu items and tool buttons from ControlDataForms for the current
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
            Else
                ' menu items and tool buttons are no controls: the form's designer member of the name holds them
                Dim item As Object = frm.GetType().GetProperty(ds.Tables(0).Rows(i)(0).ToString, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(frm)
                If TypeOf item Is ToolStripItem Then DirectCast(item, ToolStripItem).Text = CStr(ds.Tables(0).Rows(i)(1))
            End If
        Next i
    End Sub

End Module
