' Formats text for printed reports and sends reports to a preview form or straight to the printer.
' PrintPreviewProc builds the preview from startup settings. It then either shows the preview and
' reports whether the user printed, or prints at once. The padding helpers fit strings into
' fixed-width columns. Hidarizume measures width in Shift_JIS bytes, so full-width characters take
' two columns, while HidarizumeIdAssign counts plain characters.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Module MdlHNRPrn
    Dim hd3(27) As String
    Private Const STR_SEC As String = "sec"
    Dim uWk(1008) As UInt32

    ' Daikoumoku size for typeprint data(ex: ID NO.: 35) 
    Dim INTPrintLen_Daikoumoku As Int32 = 10
    ' Chukoumoku size for typeprint data(ex: ID NO.: 35) 
    Dim INTPrintLen_Chukoumoku As Int32 = 12
    ' Datkoumoku size for typeprint data(ex: ID NO.  : 35) 
    Dim INTPrintLen_Datkoumoku As Int32 = 11


    ''' <summary>
    ''' Returns False only when the preview was shown and closed without printing. The direct-print
    ''' path always returns True.
    ''' </summary>
    Public Function PrintPreviewProc(ByVal fName As String, Optional ByVal prev As Boolean = True, Optional ByVal sw As Boolean = True, Optional ByVal fltPageScale As Single = 1) As Boolean
        Dim frm As New ElmeRio.frmPreview(fName, GL_StartIni.PRINT_PAPER, GL_StartIni.PRINT_ORIENT)
        frm.SetFontName(GL_PrintFontName)
        ' Courier New is given the smaller set of sizes, 12, 10 and 8, against 14, 12 and 10 for
        ' other fonts.
        If GL_PrintFontName = "Courier New" Then
            frm.SetFontSize(12, 10, 8)
        Else
            frm.SetFontSize(14, 12, 10)
        End If
        frm.SetPrinterName(GL_StartIni.PRINT_NAME)
        frm.SetPageScale(fltPageScale)
        Dim retBool As Boolean = True
        If prev = True Then
            frm.resetPrinted()

            If sw = True Then
            Else
                ' When sw is False and PRINT_PRE is 0, the preview is told to close itself
                ' automatically.
                If GL_StartIni.PRINT_PRE = 0 Then
                    frm.setAutoClose()
                End If
            End If
            frm.ShowDialog()
            If frm.isPrinted = False Then
                ' When users cancel print
                retBool = False
            End If

        Else
            ' With prev False the form is never shown, so isPrinted is not checked.
            frm.Print(True, 999)
        End If

        frm.Dispose()

        ' Lets pending window messages run after the form is disposed and before control returns
        ' to the caller.
        Application.DoEvents()

        Return retBool

    End Function
   
    Public Sub prtWidthSet()
        If GL_StartIni.PRINT_PAPER = 0 Then
            If GL_StartIni.PRINT_ORIENT = 1 Then
                PRT_MAX_COULMN = 120 + IIf(gLang = "JP_", 25, 0)
            Else
                PRT_MAX_COULMN = 180 + IIf(gLang = "JP_", 35, 0)
            End If
        Else
            If GL_StartIni.PRINT_ORIENT = 1 Then
                PRT_MAX_COULMN = 80 + IIf(gLang = "JP_", 20, 0)
            Else
                PRT_MAX_COULMN = 120 + IIf(gLang = "JP_", 25, 0)
            End If
        End If
        PRT_MAX_COULMN = 99999
    End Sub
    Private Function getVINNo(ByVal pro As STR_PROJECT, ByVal SIdx As Integer, ByVal job As Integer) As String
        Dim wkSt As String = ""
        Return wkSt
    End Function

    ''' <summary>
    ''' Shift_JIS uses one byte for ASCII and two for full-width Japanese, so the byte count works
    ''' as a column width. For example, "abあ" gives 4.
    ''' </summary>
    Public Function ZenHanLength(ByVal str1 As String) As Integer
        Dim ltmp As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        If str1 = "" Then Return 0
        Return ltmp.GetByteCount(str1)

    End Function
    Public Function Hidarizume(ByVal dt As String, ByVal size As Integer, Optional ByVal sw As Integer = 0) As String
        Dim wk As String = "", leng As Integer
        Dim offset As Integer

        leng = ZenHanLength(dt)
        ' Text that is too wide loses one character at a time until its byte width fits, then it
        ' is space-padded. For example, "あいう" with size 5 becomes "あい" plus one space.
        If leng >= size Then
            ' Cuts by display width; Math.Min stops Substring throwing when the text
            ' has fewer characters than size.
            wk = dt.Substring(0, Math.Min(size, dt.Length))
            Do While ZenHanLength(wk) > size
                wk = wk.Substring(0, wk.Length - 1)
            Loop
            wk = wk & Space(size - ZenHanLength(wk))
            Return wk
        End If

        ' sw 0 pads on the right, 1 centres with the odd space on the right, and 2 pads on the
        ' left. For example, "ab" with size 7 and sw 1 gives 2 spaces, then "ab", then 3 spaces.
        ' Any other sw returns an empty string.
        If sw = 0 Then
            wk = dt & Space(size - leng)
        ElseIf sw = 1 Then
            offset = Int((size - leng) / 2)
            If (size - offset - leng) > 0 Then
                wk = Space(offset) & dt & Space(size - offset - leng)
            Else
                wk = Space(offset) & dt
            End If
        ElseIf sw = 2 Then
            wk = Space(size - leng) & dt
        End If
        Return wk
    End Function
    Public Function HidarizumeIdAssign(ByVal dt As String, ByVal size As Integer, Optional ByVal sw As Integer = 0) As String
        Dim wk As String = "", leng As Integer
        Dim offset As Integer

        ' Widths here are character counts, so full-width text is not treated as double width.
        leng = dt.Length
        If dt.Length >= size Then
            wk = dt.Substring(0, size)
            Return wk
        End If

        If sw = 0 Then
            wk = dt & Space(size - leng)
        ElseIf sw = 1 Then
            offset = Int((size - leng) / 2)
            If (size - offset - leng) > 0 Then
                wk = Space(offset) & dt & Space(size - offset - leng)
            Else
                wk = Space(offset) & dt
            End If
        ElseIf sw = 2 Then
            wk = Space(size - leng) & dt
        End If
        Return wk
    End Function

End Module
