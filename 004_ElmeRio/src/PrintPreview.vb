''' <summary>
''' Shows one page at a time as a bitmap and prints all pages through a PrintDocument. The pages are
''' drawn by the CurrentPageChanged handler, on a surface in millimetres.
''' </summary>
Public Class PrintPreview

    ''' <summary>
    ''' Raised for each page drawn, on screen or on the printer.
    ''' </summary>
    Public Event CurrentPageChanged As CurrentPageChangedEventHandler

    '画面の解像度(dpi)、倍率1の時
    Private Const ScreenDpi As Single = 96.0!

    Private _paperSize As New PaperSizeF
    Private _margins As New System.Drawing.Printing.Margins(150, 150, 150, 150)
    Private _orientation As Orientation = Orientation.Vertical
    Private _paperKind As PaperKind = PaperKind.A4
    Private _printKind As System.Drawing.Printing.PaperKind = System.Drawing.Printing.PaperKind.A4
    Private _previewScale As Single = 1.0!
    Private _pageNumber As Integer = 1
    Private _pageCount As Integer = 1
    Private _printerName As String = ""
    Private _printed As Boolean = False
    Private _autoClose As Boolean = False
    Private _directPrint As Boolean = False

    '描画制御
    Private _loaded As Boolean = False
    Private _drawing As Boolean = False
    Private _printPage As Integer
    Private _printLast As Integer

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        cmbZoom.SelectedItem = "100%"
    End Sub

    ''' <summary>
    ''' Paper size in millimetres, portrait; the designer and PaperKind change it in place.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property PaperSize() As PaperSizeF
        Get
            Return _paperSize
        End Get
    End Property

    ''' <summary>
    ''' Margins in tenths of a millimetre.
    ''' </summary>
    Public Property Margins() As System.Drawing.Printing.Margins
        Get
            Return _margins
        End Get
        Set(ByVal value As System.Drawing.Printing.Margins)
            _margins = value
            ShowPage()
        End Set
    End Property

    ''' <summary>
    ''' Vertical is portrait, Horizontal is landscape.
    ''' </summary>
    Public Property PaperOrientation() As Orientation
        Get
            Return _orientation
        End Get
        Set(ByVal value As Orientation)
            _orientation = value
            ShowPage()
        End Set
    End Property

    ''' <summary>
    ''' Sets PaperSize in millimetres and the paper that printing asks for; Custom keeps PaperSize.
    ''' </summary>
    Public Property PaperKind() As PaperKind
        Get
            Return _paperKind
        End Get
        Set(ByVal value As PaperKind)
            _paperKind = value
            Select Case value
                Case PaperKind.A3 : setPaper(297.0!, 420.0!, System.Drawing.Printing.PaperKind.A3)
                Case PaperKind.A4 : setPaper(210.0!, 297.0!, System.Drawing.Printing.PaperKind.A4)
                Case PaperKind.A5 : setPaper(148.0!, 210.0!, System.Drawing.Printing.PaperKind.A5)
                Case PaperKind.A6 : setPaper(105.0!, 148.0!, System.Drawing.Printing.PaperKind.A6)
                Case PaperKind.B3 : setPaper(364.0!, 515.0!, System.Drawing.Printing.PaperKind.Custom)
                Case PaperKind.B4 : setPaper(257.0!, 364.0!, System.Drawing.Printing.PaperKind.B4)
                Case PaperKind.B5 : setPaper(182.0!, 257.0!, System.Drawing.Printing.PaperKind.B5)
                Case PaperKind.B6 : setPaper(128.0!, 182.0!, System.Drawing.Printing.PaperKind.B6Jis)
                Case PaperKind.Letter : setPaper(215.9!, 279.4!, System.Drawing.Printing.PaperKind.Letter)
                Case PaperKind.Legal : setPaper(215.9!, 355.6!, System.Drawing.Printing.PaperKind.Legal)
                Case PaperKind.Postcard : setPaper(100.0!, 148.0!, System.Drawing.Printing.PaperKind.JapanesePostcard)
                Case Else : setPaper(_paperSize.Width, _paperSize.Height, System.Drawing.Printing.PaperKind.Custom)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Name of the printed document, as the print queue shows it.
    ''' </summary>
    Public Property DocumentName() As String
        Get
            Return printDocument1.DocumentName
        End Get
        Set(ByVal value As String)
            printDocument1.DocumentName = value
        End Set
    End Property

    ''' <summary>
    ''' Zoom of the preview; 1 shows the paper at its real size on a 96 dpi screen.
    ''' </summary>
    Public Property PreviewScale() As Single
        Get
            Return _previewScale
        End Get
        Set(ByVal value As Single)
            _previewScale = value
            cmbZoom.SelectedItem = CInt(value * 100) & "%"
            ShowPage()
        End Set
    End Property

    ''' <summary>
    ''' The page shown. Set while a page is drawn, it only takes the number.
    ''' </summary>
    Public Property PageNumber() As Integer
        Get
            Return _pageNumber
        End Get
        Set(ByVal value As Integer)
            _pageNumber = value
            ShowPage()
        End Set
    End Property

    ''' <summary>
    ''' Number of pages; before Print it caps the pages printed.
    ''' </summary>
    Public Property PageCount() As Integer
        Get
            Return _pageCount
        End Get
        Set(ByVal value As Integer)
            _pageCount = value
        End Set
    End Property

    ''' <summary>
    ''' Printer to print on; empty means the system default printer.
    ''' </summary>
    Public Property PrinterName() As String
        Get
            Return _printerName
        End Get
        Set(ByVal value As String)
            _printerName = value
        End Set
    End Property

    ''' <summary>
    ''' True once the pages were handed to the printer.
    ''' </summary>
    Public Property Printed() As Boolean
        Get
            Return _printed
        End Get
        Set(ByVal value As Boolean)
            _printed = value
        End Set
    End Property

    ''' <summary>
    ''' Asks the owner to close the preview after printing.
    ''' </summary>
    Public Property AutoClose() As Boolean
        Get
            Return _autoClose
        End Get
        Set(ByVal value As Boolean)
            _autoClose = value
        End Set
    End Property

    ''' <summary>
    ''' True prints without the printer dialog.
    ''' </summary>
    Public Property DirectPrint() As Boolean
        Get
            Return _directPrint
        End Get
        Set(ByVal value As Boolean)
            _directPrint = value
        End Set
    End Property

    ''' <summary>
    ''' Prints pages 1 to PageCount, through the printer dialog unless DirectPrint. Printed turns True
    ''' and the shown page is drawn again, so the owner sees it.
    ''' </summary>
    Public Sub Print()
        If _printerName <> "" Then
            printDocument1.PrinterSettings.PrinterName = _printerName
        End If
        If Not _directPrint Then
            If printDialog1.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If
            _printerName = printDocument1.PrinterSettings.PrinterName
        End If

        printDocument1.DefaultPageSettings.Landscape = (_orientation = Orientation.Horizontal)
        printDocument1.DefaultPageSettings.PaperSize = getPrintPaper()
        _printLast = _pageCount
        ' A pass off the printer finds the page count, also when the preview was never shown.
        drawPage().Dispose()
        printDocument1.Print()

        _printed = True
        ShowPage()
    End Sub

    '用紙の設定
    Private Sub setPaper(ByVal width As Single, ByVal height As Single, ByVal kind As System.Drawing.Printing.PaperKind)
        _paperSize.Width = width
        _paperSize.Height = height
        _printKind = kind
        ShowPage()
    End Sub

    'プリンタの用紙（無ければ寸法で指定、1/100インチ）
    Private Function getPrintPaper() As System.Drawing.Printing.PaperSize
        If _printKind <> System.Drawing.Printing.PaperKind.Custom Then
            For Each ps As System.Drawing.Printing.PaperSize In printDocument1.PrinterSettings.PaperSizes
                If ps.Kind = _printKind Then
                    Return ps
                End If
            Next
        End If
        Return New System.Drawing.Printing.PaperSize(_paperKind.ToString(),
                                                     CInt(_paperSize.Width / 0.254!), CInt(_paperSize.Height / 0.254!))
    End Function

    '表示中のページをビットマップに描画
    Private Sub ShowPage()
        If Not _loaded Or _drawing Then
            Exit Sub
        End If

        Dim bmp As Bitmap = drawPage()
        Dim old As Image = picPage.Image
        picPage.Image = bmp
        If old IsNot Nothing Then
            old.Dispose()
        End If
        lblPage.Text = _pageNumber & " / " & _pageCount
        btnFirst.Enabled = (_pageNumber > 1)
        btnPrev.Enabled = (_pageNumber > 1)
        btnNext.Enabled = (_pageNumber < _pageCount)
        btnLast.Enabled = (_pageNumber < _pageCount)
    End Sub

    'ページを用紙の大きさのビットマップに描画（mm単位）
    Private Function drawPage() As Bitmap
        Dim pageW As Single = _paperSize.Width
        Dim pageH As Single = _paperSize.Height
        If _orientation = Orientation.Horizontal Then
            pageW = _paperSize.Height
            pageH = _paperSize.Width
        End If
        Dim dpi As Single = ScreenDpi * _previewScale
        Dim bmp As New Bitmap(CInt(pageW / 25.4! * dpi), CInt(pageH / 25.4! * dpi))
        bmp.SetResolution(dpi, dpi)

        _drawing = True
        Try
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Millimeter
                RaiseEvent CurrentPageChanged(Me, New GraphicsEventArgs(g, False, _pageNumber))
            End Using
        Finally
            _drawing = False
        End Try
        Return bmp
    End Function

    ''' <summary>
    ''' Load handlers run first. A first pass lays the pages out, so the page count that the
    ''' footers show is known when the first page is drawn.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        drawPage().Dispose()
        _loaded = True
        ShowPage()
    End Sub

    Private Sub printDocument1_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles printDocument1.BeginPrint
        _printPage = 1
    End Sub

    Private Sub printDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles printDocument1.PrintPage
        ' The printer's origin is its printable corner; move it back to the paper's corner.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX * 0.254!, -e.PageSettings.HardMarginY * 0.254!)

        _drawing = True
        Try
            RaiseEvent CurrentPageChanged(Me, New GraphicsEventArgs(e.Graphics, True, _printPage))
        Finally
            _drawing = False
        End Try

        ' The handler has set PageCount to the real number of pages by now.
        e.HasMorePages = (_printPage < Math.Min(_printLast, _pageCount))
        _printPage += 1
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirst.Click
        PageNumber = 1
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click
        If _pageNumber > 1 Then
            PageNumber = _pageNumber - 1
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        If _pageNumber < _pageCount Then
            PageNumber = _pageNumber + 1
        End If
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLast.Click
        PageNumber = _pageCount
    End Sub

    Private Sub cmbZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbZoom.SelectedIndexChanged
        Dim zoom As Single = CSng(Val(cmbZoom.SelectedItem)) / 100.0!
        If zoom <> _previewScale Then
            PreviewScale = zoom
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        ' No printer, or a printer that can't be used, ends here with its message.
        Try
            Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.ParentForm.Close()
    End Sub

End Class
