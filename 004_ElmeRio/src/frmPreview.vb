' Shows stored print data in a preview control and prints it. The constructors chain, so the named
' file is read into shared PrintCommon state before paper size and orientation are applied. On
' each page change, the handler passes the control, graphics and page number to Preview through
' shared fields and clamps to the last page. After printing, it may hide the form.
Imports System.Windows.Forms
Imports System.Drawing.Printing

Public Class frmPreview
    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。

        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        prtIni = New PrintIni
    End Sub

    Sub New(ByVal file As String)
        Me.New()
        PrintCommon.readPrintData(file)
    End Sub
    Sub New(ByVal file As String, ByVal paper As PaperKind)
        Me.New(file)
        printPreview1.PaperKind = paper
    End Sub

    Sub New(ByVal file As String, ByVal paper As PaperKind, ByVal orient As Orientation)
        Me.New(file, paper)
        printPreview1.PaperOrientation = orient
    End Sub


    Private Sub printPreview1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles printPreview1.Load
        PrintCommon.PrintDate = Date.Now

    End Sub

    Public Function GetDefaultPrinterName() As String
        ' A new PrintDocument starts on the system default printer, so its name is the default.
        Dim pd As New PrintDocument()
        Dim defaultName As String = pd.PrinterSettings.PrinterName
        Return defaultName
    End Function


    Public Sub SetPrinterName(ByVal name As String)
        ' An empty name falls back to the default printer.
        If name.Length = 0 AndAlso name.Length = 0 Then
            name = GetDefaultPrinterName()
        End If
        printPreview1.PrinterName = name
    End Sub

    Public Sub resetPrinted()
        printPreview1.Printed = False
    End Sub

    Public Function isPrinted() As Boolean
        Return printPreview1.Printed
    End Function

    Public Sub setAutoClose()

        printPreview1.AutoClose = True

    End Sub

    Public Sub SetFontName(ByVal fontname As String)
        PrintCommon.FontName = fontname
    End Sub

    Public Sub SetFontSize(ByVal sizeL As Integer, ByVal sizeM As Integer, ByVal sizeS As Integer)
        FontSizeL = sizeL
        FontSizeM = sizeM
        FontSizeS = sizeS
    End Sub
    Public Sub SetPageScale(ByVal fltPageScale As Single)
        pPageScale = fltPageScale
    End Sub
    Public Sub Print(Optional ByVal direct As Boolean = False, Optional ByVal num As Integer = 999)
        PrintCommon.PrintDate = Date.Now

        printPreview1.DirectPrint = direct
        printPreview1.PageCount = num
        printPreview1.Print()
    End Sub

    Private Sub printPreview1_CurrentPageChanged(ByVal sender As Object, ByVal e As ElmeRio.GraphicsEventArgs) Handles printPreview1.CurrentPageChanged
        Dim ppv As PrintPreview = CType(sender, PrintPreview)

        e.Graphics.PageScale = pPageScale

        ' Preview reads these shared fields, so they must be set before it runs.
        PrintPrev = ppv
        GraphEvt = e

        TargetPage = e.PageNumber

        Preview()

        ' A page past LastPage is pulled back to it and drawn again.
        If printPreview1.PageNumber > LastPage Then
            printPreview1.PageNumber = LastPage
            TargetPage = LastPage
            Preview()
        End If
        printPreview1.PageCount = PrintCommon.LastPage

        ' After printing, an auto-closing preview is hidden, not closed, so the form stays
        ' reusable.
        If isPrinted() Then
            SetPrinterName(printPreview1.PrinterName)

            If printPreview1.AutoClose Then
                Me.Hide()
            End If
        End If

    End Sub

End Class
