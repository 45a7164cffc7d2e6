''' <summary>
''' 004_ElmeRio: print files made here, shown through frmPreview and its PrintPreview on A4
''' portrait (margins 15mm), the pages read back from the preview's bitmap.
''' </summary>
Public Class ElmeRioTests

    ' Header rows 1-7 first, as PrintCommon.drawHeader reads them.
    Private Shared ReadOnly Header() As String = {"1,TEST REPORT", "2,Project : P1", "3,Line : 1",
                                                  "4,Spindle : 1", "5,Unit : Nm", "6,Job : 1", "7,Operator : T"}

    Private Shared Function WritePrintFile(ByVal rows As IEnumerable(Of String)) As String
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, Header.Concat(rows), Text.Encoding.GetEncoding(932))
        Return path
    End Function

    Private Shared Function Show(ByVal path As String) As ElmeRio.frmPreview
        Dim frm As New ElmeRio.frmPreview(path, ElmeRio.PaperKind.A4, Orientation.Vertical)
        frm.SetFontName("Courier New")
        frm.SetFontSize(14, 12, 10)
        frm.SetPageScale(1.0!)
        frm.SetPrinterName("")
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Preview(ByVal frm As Form) As ElmeRio.PrintPreview
        Return frm.Controls.OfType(Of ElmeRio.PrintPreview)().First()
    End Function

    ' The page as the preview shows it (96 dpi at scale 1).
    Private Shared Function PageImage(ByVal frm As Form) As Bitmap
        Dim ctl As Control = Preview(frm)
        Dim pics As New List(Of Control)({ctl})
        Do While Not TypeOf pics(0) Is PictureBox
            Dim c As Control = pics(0)
            pics.RemoveAt(0)
            pics.AddRange(c.Controls.Cast(Of Control)())
        Loop
        Return CType(CType(pics(0), PictureBox).Image, Bitmap)
    End Function

    ' True when the page shows the footer text exactly as the same kind of surface draws it alone,
    ' around its ink. The footer is "YPage n/N : (XPage s/S)" at X 95mm, Y 276.5mm:
    ' (150 + 1800 / 2 - 100) / 10 and (150 + 2970 - 300 - 80 + 25) / 10.
    Private Shared Function HasFooter(ByVal page As Bitmap, ByVal footer As String) As Boolean
        Using ref As New Bitmap(page.Width, page.Height)
            ref.SetResolution(page.HorizontalResolution, page.VerticalResolution)
            Using g As Graphics = Graphics.FromImage(ref)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Millimeter
                g.DrawString(footer, New Font("Courier New", 10, FontStyle.Regular), Brushes.Black, New PointF(95.0!, 276.5!))
            End Using
            Dim box As Rectangle = Rectangle.Empty
            For x As Integer = 0 To ref.Width - 1
                For y As Integer = 0 To ref.Height - 1
                    If ref.GetPixel(x, y).R < 128 Then
                        box = If(box.IsEmpty, New Rectangle(x, y, 1, 1), Rectangle.Union(box, New Rectangle(x, y, 1, 1)))
                    End If
                Next
            Next
            box.Inflate(2, 2)
            For x As Integer = box.Left To box.Right - 1
                For y As Integer = box.Top To box.Bottom - 1
                    If ref.GetPixel(x, y).R <> page.GetPixel(x, y).R Then Return False
                Next
            Next
            Return True
        End Using
    End Function

    Private Shared Sub Close(ByVal frm As Form, ByVal path As String)
        frm.Close()
        frm.Dispose()
        IO.File.Delete(path)
    End Sub

    ' 1 title + 100 item names in two columns: 89 on page 1 (44 left, 45 right), 11 on page 2;
    ' the page break row starts page 3.
    Private Shared Function ItemRows() As IEnumerable(Of String)
        Return {"10,Parameters"}.Concat(Enumerable.Range(1, 100).Select(Function(i) "12,Item " & i.ToString("000"))).
            Concat({"0", "10,After the break", "12,Last item"})
    End Function

    <Xunit.Fact>
    Public Sub PreviewShowsPagesWithTheirFooterNumbers()
        Dim path As String = WritePrintFile(ItemRows())
        Dim frm As ElmeRio.frmPreview = Show(path)
        Try
            Dim ppv As ElmeRio.PrintPreview = Preview(frm)
            Xunit.Assert.Equal(3, ppv.PageCount)
            Xunit.Assert.Equal(1, ppv.PageNumber)

            ' (Under Mono page 1's text reaches the footer's place, libgdiplus drawing text without
            ' the page unit; pages 2 and 3 leave it free to compare.)
            ppv.PageNumber = 2
            Xunit.Assert.True(HasFooter(PageImage(frm), "YPage 2/3 : (XPage 1/1)"))
            Xunit.Assert.False(HasFooter(PageImage(frm), "YPage 1/3 : (XPage 1/1)"))

            ' Paging past the end is pulled back to the last page.
            ppv.PageNumber = 7
            Xunit.Assert.Equal(3, ppv.PageNumber)
            Xunit.Assert.True(HasFooter(PageImage(frm), "YPage 3/3 : (XPage 1/1)"))
        Finally
            Close(frm, path)
        End Try
    End Sub

    ' 60 detail rows under a column title: 44 rows on the first page, 16 on the second, with the
    ' title repeated; a title wider than the paper repeats those pages once for each side.
    Private Shared Function TableRows(ByVal cols As Integer) As IEnumerable(Of String)
        Dim title As String = String.Concat(Enumerable.Range(0, cols).Select(Function(c) ("COL" & c).PadRight(12)))
        Return {"15,""" & title & """"}.Concat(Enumerable.Range(0, 60).Select(
            Function(r) "16,""" & String.Concat(Enumerable.Range(0, cols).Select(Function(c) (r & "." & c).PadRight(12))) & """"))
    End Function

    <Xunit.Fact>
    Public Sub WideTableIsSplitIntoSides()
        Dim path As String = WritePrintFile(TableRows(1))
        Dim frm As ElmeRio.frmPreview = Show(path)
        Try
            ' One column fits: a single side of two pages.
            Xunit.Assert.Equal(2, Preview(frm).PageCount)
        Finally
            Close(frm, path)
        End Try

        path = WritePrintFile(TableRows(25))
        frm = Show(path)
        Try
            Dim ppv As ElmeRio.PrintPreview = Preview(frm)
            Dim sides As Integer = ppv.PageCount \ 2
            Xunit.Assert.Equal(0, ppv.PageCount Mod 2)
            Xunit.Assert.True(sides >= 2)
            ppv.PageNumber = 4
            Xunit.Assert.True(HasFooter(PageImage(frm), "YPage 2/2 : (XPage 2/" & sides & ")"))
            ppv.PageNumber = ppv.PageCount
            Xunit.Assert.True(HasFooter(PageImage(frm), "YPage 2/2 : (XPage " & sides & "/" & sides & ")"))
        Finally
            Close(frm, path)
        End Try
    End Sub

    ' Pages of a one-row table under a title of 40 six-byte columns.
    Private Shared Function TitlePages(ByVal column As Func(Of Integer, String)) As Integer
        Dim title As String = String.Concat(Enumerable.Range(0, 40).Select(column))
        Dim path As String = WritePrintFile({"15," & title, "16," & title})
        Dim frm As ElmeRio.frmPreview = Show(path)
        Try
            Return Preview(frm).PageCount
        Finally
            Close(frm, path)
        End Try
    End Function

    ' A wide title with single spaces is cut where the paper ends: no more sides than the same
    ' width cut at double spaces.
    <Xunit.Fact>
    Public Sub WideTitleWithSingleSpacesIsSplitIntoSides()
        Dim cutAtDoubleSpaces As Integer = TitlePages(Function(c) "CO" & c.ToString("00") & "  ")
        Xunit.Assert.True(cutAtDoubleSpaces >= 2)
        Xunit.Assert.InRange(TitlePages(Function(c) "COL" & c.ToString("00") & " "), 2, cutAtDoubleSpaces)
    End Sub

    <Xunit.Fact>
    Public Sub PrintWithoutPrinterLeavesItUnprinted()
        ' Printing goes through the PrintDocument; where no printer is installed it refuses and
        ' the preview does not count as printed.
        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then Return
        Dim path As String = WritePrintFile(ItemRows())
        Dim frm As ElmeRio.frmPreview = Show(path)
        Try
            frm.resetPrinted()
            Xunit.Assert.Throws(Of Drawing.Printing.InvalidPrinterException)(Sub() frm.Print(True, 999))
            Xunit.Assert.False(frm.isPrinted())
        Finally
            Close(frm, path)
        End Try
    End Sub

End Class
