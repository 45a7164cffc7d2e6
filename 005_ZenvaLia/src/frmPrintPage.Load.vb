Partial Class frmPrintPage

    ''' <summary>
    ''' Load (wired in New): captions from the database, the papers in ElmeRio.PaperKind order (the
    ''' list index is the kind PRINT_PAPER keeps), the printers the system knows, and the current
    ''' print settings of GL_StartIni.
    ''' </summary>
    Private Sub frmPrintPage_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        gFrmPosSize(Me, 0, 0)
        SetFormComponentName(Me)

        ComboBoxPaper.Items.Clear()
        For Each kind As ElmeRio.PaperKind In [Enum].GetValues(GetType(ElmeRio.PaperKind))
            ' Custom has no size of its own to offer.
            If kind <> ElmeRio.PaperKind.Custom Then ComboBoxPaper.Items.Add(kind.ToString)
        Next kind
        If GL_StartIni.PRINT_PAPER >= 0 And GL_StartIni.PRINT_PAPER < ComboBoxPaper.Items.Count Then
            ComboBoxPaper.SelectedIndex = GL_StartIni.PRINT_PAPER
        Else
            ComboBoxPaper.SelectedIndex = ElmeRio.PaperKind.A4
        End If

        ' With no printer the list holds one empty name: the system's default printer.
        ComboBoxPrinter.Items.Clear()
        For Each name As String In GetPrinterList()
            ComboBoxPrinter.Items.Add(If(name, ""))
        Next name
        ComboBoxPrinter.SelectedIndex = Math.Max(0, ComboBoxPrinter.Items.IndexOf(GL_StartIni.PRINT_NAME))

        RadioButtonVertical.Checked = (GL_StartIni.PRINT_ORIENT = 1)
        RadioButtonHorizontal.Checked = Not RadioButtonVertical.Checked
        CheckBoxPre.Checked = (GL_StartIni.PRINT_PRE = 1)
    End Sub

End Class
