''' <summary>
''' Lays out a report read from a CSV file and draws it onto the preview Graphics, working in tenths
''' of a millimetre and drawing one target page per Preview call. readPrintData loads rows whose
''' first field is a record id. Preview draws the header from the leading rows with ids 1-7, then
''' walks every row to handle page breaks, titles, values, item names, split wide lines and images,
''' while setNextPointF moves the shared cursor (CurrX, CurrY) and starts new pages with a footer
''' and header. Each call lays out pages up to the target, but only the page whose CurrPage equals
''' TargetPage is actually drawn. Lines wider than the paper are split by splitTitle into sides that
''' each get their own run of pages, and detail lines are cut at the same Shift_JIS byte offsets.
''' endOfPrint stores the total in LastPage and resets the counters, so one call is needed to learn
''' LastPage before later calls can number pages and pick sides.
''' </summary>
Module PrintCommon

    Public prtIni As PrintIni

    ''=== 描画定義 ============================================
    'フォント
    Public FontName As String = "Courier New"
    Public FontSizeS As Integer = 10
    Public FontSizeM As Integer = 12
    Public FontSizeL As Integer = 14

    'ブラシ
    Private BrushBlk As New System.Drawing.SolidBrush(Color.Black)
    Private BrushRed As New System.Drawing.SolidBrush(Color.Red)

    'ペン
    Private Pen01Blk As New System.Drawing.Pen(Color.Black, 0.1)
    Private Pen01Red As New System.Drawing.Pen(Color.Red, 0.1)
    Private Pen02Blk As New System.Drawing.Pen(Color.Black, 0.2)
    Private Pen02Red As New System.Drawing.Pen(Color.Red, 0.2)
    Private Pen03Blk As New System.Drawing.Pen(Color.Black, 0.3)
    Private Pen03Red As New System.Drawing.Pen(Color.Red, 0.3)

    ''=== 用紙情報 =============================================
    'デフォルトのマージン
    Private Const DefTopMargin As Integer = 150
    Private Const DefLeftMargin As Integer = 150
    Private Const DefRightMargin As Integer = 150
    Private Const DefBottomMargin As Integer = 150

    'PrintPrevに設定されている値
    Private TopMargin As Integer = DefTopMargin
    Private LeftMargin As Integer = DefLeftMargin
    Private RightMargin As Integer = DefRightMargin
    Private BottomMargin As Integer = DefBottomMargin

    'A4縦(210mm * 297mm)ページの大きさ
    Private PaperWidth As Single = 2100.0!
    Private PaperHeight As Single = 2970.0!
    '現在位置(Orientation.Verticalの設定。Orientation.Horizontalの場合は逆)
    Private CurrX As Integer
    Private CurrY As Integer

    ''=== ヘッダー定義 =========================================
    Private HeaderX() As Integer = {
                                      0,  50, 1050,  50, 1050,  50, 1050 _
                                  }
    Private HeaderY() As Integer = {
                                       0,  80,   80, 140,  140, 200,  200 _
                                   }
    Private HeaderF() As Integer = {
                                     FontSizeL, FontSizeM, FontSizeM, _
                                     FontSizeM, FontSizeM, FontSizeM, FontSizeM
                                   }

    ''' <summary>
    ''' The print date shares the first header line, in the right-hand column.
    ''' </summary>
    Private Const DateTimeX As Integer = 1050
    Private Const DateTimeY As Integer = 0

    ''=== フッター定義 =========================================
    Private Const Margin As Integer = 80 '(mm*10)

    ''=== アイテム定義 =========================================
    Private ItemTopY As Integer
    ''' <summary>
    ''' Item names are indented 50 from the column start and values start at 550; the right column
    ''' starts at 550 + 450 = 1000.
    ''' </summary>
    Private Const NameX As Integer = 50
    Private Const ValueX As Integer = 550
    Private Const R2Offset As Integer = ValueX + 450
    ''' <summary>
    ''' Height of one item row: 50 tenths, or 5 mm.
    ''' </summary>
    Private Const ItemLineH As Integer = 50

    ''=== フッター定義 =========================================
    Private Const FooterH As Integer = 80

    ''=== 実行時のページ制御情報 ==============================
    Public PrintPrev As PrintPreview
    Public GraphEvt As GraphicsEventArgs
    ''' <summary>
    ''' CurrPage counts every page laid out in this call across all passes, and pOrigPage only the
    ''' pages of the current pass; LastPage is the total left by the previous call.
    ''' </summary>
    Public CurrPage As Integer = 1        '#描画Page数
    Private pOrigPage As Integer = 1    '#コピー前Page数
    Public TargetPage As Integer = 1    '#印刷ページ
    Public LastPage As Integer = 1      '#総ページ数

    '２列の場合の行頭マーク（＊）の内部管理
    Private pTitleArr As New ArrayList
    ''' <summary>
    ''' Hold the pieces of the latest split title and the cumulative byte offset where each piece
    ''' ends. pCntMax is the largest piece count in the current pass; pSideMax is the count that
    ''' LastPage was built with.
    ''' </summary>
    Private pCutPointArr As New ArrayList
    Private pCntMax As Integer = 0
    Private pSideMax As Integer = 0

    ''=== 外部設定 =============================================
    '印刷制御項目
    Public PrintDate As DateTime = DateTime.Now

    ''=== 実行時のデータ制御情報 ==============================
    '印刷データ
    Private pDataArr As ArrayList
    Private pCrrLine As Integer
    ''' <summary>
    ''' Zero-based side of wide lines to draw; Preview chooses it from TargetPage and endOfPrint
    ''' resets it.
    ''' </summary>
    Private pCrrSide As Integer = 0

    ''=== 実行時の印刷制御情報 ==============================
    Public pPageScale As Single = 1.0!

    '------------------------------------------------------------
    '描画開始位置を求める
    '  X : mm * 10
    '  Y : mm * 10
    '------------------------------------------------------------
    Private Function getPointF(ByVal x As Single, ByVal y As Single) As PointF
        ' Adds the left or top margin and divides by 10, turning tenths of a millimetre into
        ' millimetres; x 50 with margin 150 gives 20.
        Dim prnPnt As PointF

        prnPnt.X = (LeftMargin + CSng(x * getBoundsX())) / 10.0!
        prnPnt.Y = (TopMargin + CSng(y * getBoundsY())) / 10.0!

        Return prnPnt
    End Function
    '------------------------------------------------------------
    '描画文字フォントの大きさを求める
    '  描画文字の大きさはXとYの小さい方で求める（幅狭フォントの微調整）
    '------------------------------------------------------------
    Private Function getFontSize(ByVal pnt As Integer) As Integer
        ' Scales the point size by the smaller axis ratio and by the Graphics PageScale; storing
        ' the result in an Integer rounds it, so 10 at PageScale 0.75 gives 8.
        Dim boundsX As Double = getBoundsX()
        Dim boundsY As Double = getBoundsY()
        Dim fntSize As Integer

        If boundsX < boundsY Then
            fntSize = pnt * boundsX * GraphEvt.Graphics.PageScale
        Else
            fntSize = pnt * boundsY * GraphEvt.Graphics.PageScale
        End If

        Return fntSize
    End Function
    ''' <summary>
    ''' The computed ratio is overwritten, so this always returns 1.0; with the A4 defaults the
    ''' ratio is 1800/1800 anyway.
    ''' </summary>
    Private Function getBoundsX() As Double
        Dim boundsOver As Double
        Dim boundsReal As Double

        '描画域
        boundsOver = PaperWidth - 300.0!
        boundsReal = PaperWidth - (LeftMargin + RightMargin)

        Dim boundsX = boundsReal / boundsOver
        boundsX = 1.0 'Scale = 1にしているので。

        Return boundsX
    End Function
    ''' <summary>
    ''' As with getBoundsX, the result is always 1.0; for the A4 defaults the computed ratio is
    ''' 2670/2670.
    ''' </summary>
    Private Function getBoundsY() As Double
        Dim boundsOver As Double
        Dim boundsReal As Double

        '描画域
        boundsOver = PaperHeight - 300.0!
        boundsReal = PaperHeight - (TopMargin + BottomMargin)

        Dim boundsY = boundsReal / boundsOver
        boundsY = 1.0 'Scale = 1にしているので。

        Return boundsY
    End Function
    'ページオーバー時は次のページへ
    Private Function setNextPointF(ByVal height As Integer, ByVal isTier As Boolean) As Boolean
        Dim topY As Single
        Dim pageover As Boolean = False

        ' Lowest allowed row bottom: the printable height minus the footer gap and one spare row,
        ' which for A4 defaults is 2970-150-150-80-50 = 2540.
        topY = PaperHeight - TopMargin - BottomMargin - Margin - ItemLineH

        ' A row that would end below that line moves to the right column if the caller allows
        ' columns and the cursor is still in the left one; otherwise a new page gets a footer and
        ' header. Only the page case returns True.
        If (CurrY + height) > topY Then
            If isTier And CurrX < R2Offset Then
                CurrX = R2Offset
            Else
                CurrX = 0
                drawFooter()
                gotoNewPage(True)
                drawHeader(pDataArr)
                pageover = True
            End If
            ' Both the column case and the page case restart at the first item row, and then the
            ' row's height is added, so CurrY ends at the bottom of the row just placed.
            CurrY = ItemTopY
        End If
        CurrY += height

        Return pageover
    End Function

    '-----------------------------------------
    ' プレビュー有り

    '-----------------------------------------
    '印刷プレビュー
    Public Sub Preview()
        ' Pages after the target need no layout, so a call made once the target has been passed
        ' does nothing.
        If CurrPage > TargetPage Then Exit Sub

        '２列印刷
        If LastPage > 0 And pCntMax > 0 Then
            ' Each side spans LastPage / pCntMax pages, so the target page selects its side: with
            ' LastPage 6 and 3 sides, page 5 gives (5-1)\2 = side 2. At this point pCntMax still
            ' holds the value left by the previous call.
            If LastPage >= pCntMax Then
                pCrrSide = (TargetPage - 1) \ CInt(LastPage / pCntMax)
            End If
        End If

        '用紙の大きさを設定
        If PrintPrev.PaperOrientation.Equals(Orientation.Vertical) Then
            ' The paper size is converted to tenths and divided by PageScale; for Horizontal,
            ' width and height are swapped so PaperWidth is the horizontal extent.
            PaperWidth = PrintPrev.PaperSize.Width * 10 / GraphEvt.Graphics.PageScale
            PaperHeight = PrintPrev.PaperSize.Height * 10 / GraphEvt.Graphics.PageScale
        Else
            PaperWidth = PrintPrev.PaperSize.Height * 10 / GraphEvt.Graphics.PageScale
            PaperHeight = PrintPrev.PaperSize.Width * 10 / GraphEvt.Graphics.PageScale
        End If

        '印刷用マージンをプレビューの設定から取得
        TopMargin = PrintPrev.Margins.Top
        LeftMargin = PrintPrev.Margins.Left
        RightMargin = PrintPrev.Margins.Right
        BottomMargin = PrintPrev.Margins.Bottom

        ' ユーザコード
        Do
            ' Each pass of this loop lays out the whole data set from a fresh header; pOrigPage
            ' and pCntMax are reset so they describe only this pass.
            drawHeader(pDataArr)

            pOrigPage = 1
            pCntMax = 1

            ' A target beyond the known page count is pulled back to the last page, and the call
            ' ends without laying out rows or calling endOfPrint.
            If LastPage < TargetPage Then
                TargetPage = LastPage
                Exit Sub
            End If

            Dim id As Integer
            Dim line() As String
            For pCrrLine = 0 To pDataArr.Count - 1
                line = DirectCast(pDataArr(pCrrLine), String())
                ' The first field is the record id. Ids 1-9 are skipped here because drawHeader
                ' handles header rows, and unmatched ids of 10 or more are ignored.
                id = CInt(line(0))
                If id = 0 Or id >= 10 Then
                    Select Case id
                        ' An explicit break counts as a new page of this pass, because gotoNewPage
                        ' defaults to True.
                        Case 0 '改ページ
                            '-------------------------------
                            ' 改ページ
                            '-------------------------------
                            drawFooter()
                            gotoNewPage()
                            drawHeader(pDataArr)
                        Case 10 '見出し(項目名+値)
                            '-------------------------------
                            ' 見出し
                            '-------------------------------
                            drawTitle(line(1))
                        ' The value lands on the same row as the preceding title or item name,
                        ' because drawValue does not advance the cursor.
                        Case 11 '見出し[値]
                            '-------------------------------
                            ' 見出し[値]
                            '-------------------------------
                            drawValue(line(1))
                        Case 12 '項目名
                            '-------------------------------
                            ' 項目名のみ
                            '-------------------------------
                            drawItemName(line(1))
                        ' A title longer than the printable width is split into side pieces; the
                        ' piece for the current side is drawn, or piece 0 when the title has fewer
                        ' pieces than the side number.
                        Case 15
                            '-------------------------------
                            ' 項目（＊付き　見出し）
                            '-------------------------------
                            splitTitle(line(1))
                            Dim iPage As Integer = pCrrSide
                            If pCrrSide >= pTitleArr.Count Then
                                iPage = 0
                            End If
                            drawItemLine(pTitleArr(iPage), FontStyle.Underline)
                        Case 16
                            '-------------------------------
                            ' 項目（＊無し　明細）
                            '-------------------------------
                            Dim iPage As Integer = pCrrSide
                            If pCrrSide >= pTitleArr.Count Then
                                iPage = 0
                            End If

                            ' Detail lines are cut at the byte offsets of the last split title so
                            ' their columns line up with that title's piece: with cut points 120,
                            ' 250 and 300, side 1 takes bytes 120-249. A line too short for the
                            ' whole range prints blank.
                            Dim iStart As Integer = 0
                            If iPage > 0 Then
                                iStart = pCutPointArr(iPage - 1)
                            End If
                            Dim iLen As Integer = pCutPointArr(iPage) - iStart
                            If iStart + iLen > LenB(line(1)) Then
                                iStart = 0
                                iLen = 0
                            End If
                            drawItemLine(MidB(line(1), iStart, iLen), FontStyle.Regular)
                        Case 17
                            '-------------------------------
                            ' 画像
                            '-------------------------------
                            Dim w1 As Integer = 0
                            Dim h1 As Integer = 0
                            Dim w2 As Integer = 0
                            Dim h2 As Integer = 0
                            If line.Length > 2 Then
                                w1 = CInt(line(2))
                            End If
                            If line.Length > 3 Then
                                h1 = CInt(line(3))
                            End If
                            If line.Length > 4 Then
                                w2 = CInt(line(4))
                            End If
                            If line.Length > 5 Then
                                h2 = CInt(line(5))
                            End If
                            If PrintPrev.PaperOrientation.Equals(Orientation.Horizontal) Then
                                drawImageFile(line(1), w1, h1)
                            Else
                                If w2 <> 0 And h2 <> 0 Then
                                    drawImageFile(line(1), w2, h2)
                                Else
                                    drawImageFile(line(1), w1, h1)
                                End If
                            End If
                    End Select
                End If
            Next
            drawFooter()

            ' Another pass runs only when the target lies beyond this pass's page count and pages
            ' remain. The new page is not counted in pOrigPage, so each pass numbers its pages
            ' from 1 while CurrPage keeps climbing through the later sides.
            If TargetPage > pOrigPage And CurrPage < LastPage Then
                gotoNewPage(False)
            Else
                Exit Do
            End If
        Loop

        ' Stores the new page total and resets the counters for the next call.
        endOfPrint()

    End Sub

    '-----------------------------------------
    ' 描画

    '-----------------------------------------
    'ヘッダーの出力
    Public Sub drawHeader(ByVal prnData As ArrayList)
        ' Header rows are drawn, and ItemTopY recomputed, only on the target page; other pages
        ' just reuse the ItemTopY found earlier.
        If CurrPage = TargetPage Then
            Dim cols() As String
            Dim crrNo As Integer
            ' Reads only the leading rows with ids 1-7 and stops at the first other id; id 3, for
            ' example, is drawn at (1050, 80) in the medium font.
            For i = 0 To prnData.Count - 1
                cols = prnData(i)
                crrNo = cols(0)
                If crrNo <= 0 Or crrNo > 7 Then
                    Exit For
                End If
                'データ
                Dim fnt As New Font(FontName, getFontSize(HeaderF(crrNo - 1)), FontStyle.Bold Or FontStyle.Underline)
                GraphEvt.Graphics.DrawString(cols(1),
                    fnt,
                    BrushBlk,
                    getPointF(HeaderX(crrNo - 1), HeaderY(crrNo - 1)))
                fnt.Dispose()
                ' CurrY ends at the Y of the last header row read, which is not necessarily the
                ' lowest row.
                CurrY = HeaderY(crrNo - 1)
            Next

            '印刷用日付時刻(mm）
            Dim dataStr As String = FormatDateTime(PrintDate, DateFormat.LongDate) _
                                & " " & FormatDateTime(PrintDate, DateFormat.ShortTime)
            Dim fntDate As New Font(FontName, getFontSize(FontSizeS), FontStyle.Underline)
            GraphEvt.Graphics.DrawString("PRINT DATE - " & dataStr,
              fntDate,
              BrushBlk,
              getPointF(DateTimeX, DateTimeY))
            fntDate.Dispose()
            ' The rule and the item area start 80 below the last header row; with rows up to id 7
            ' that is 200 + 80 = 280.
            CurrY += 80

            '用紙位置（mm * 10）
            Dim prtWidth As Single
            prtWidth = PaperWidth - LeftMargin - RightMargin
            GraphEvt.Graphics.DrawLine(Pen01Blk,
                                         getPointF(0, CurrY),
                                         getPointF(prtWidth, CurrY))

            ItemTopY = CurrY
        End If

        ' Every page, whether drawn or not, starts in the left column on the first item row.
        CurrX = 0
        CurrY = ItemTopY
    End Sub
    '-----------------------------------------
    '項目名の出力
    Public Sub drawTitle(ByVal title As String)

        ' Titles may move to the right column when the page is full.
        setNextPointF(ItemLineH, True)

        If CurrPage = TargetPage And (LenB(title) > 0) Then

            Dim fnt As New Font(FontName, getFontSize(FontSizeS), FontStyle.Bold Or FontStyle.Underline)
            GraphEvt.Graphics.DrawString(title,
              fnt,
              BrushBlk,
              getPointF(CurrX, CurrY))
            fnt.Dispose()
        End If

    End Sub
    '-----------------------------------------
    '項目名の出力
    Public Sub drawItemName(ByVal name As String)

        setNextPointF(ItemLineH, True)

        If CurrPage = TargetPage And (LenB(name) > 0) Then

            Dim fnt As New Font(FontName, getFontSize(FontSizeS), FontStyle.Regular)
            GraphEvt.Graphics.DrawString(name,
              fnt,
              BrushBlk,
              getPointF(CurrX + NameX, CurrY))
            fnt.Dispose()
        End If

    End Sub
    '-----------------------------------------
    '値の出力
    Public Sub drawValue(ByVal val As String)

        ' There is no call to setNextPointF, so the value shares the current row.
        If CurrPage = TargetPage And (LenB(val) > 0) Then

            Dim fnt As New Font(FontName, getFontSize(FontSizeS), FontStyle.Regular)
            GraphEvt.Graphics.DrawString(val,
              fnt,
              BrushBlk,
              getPointF(CurrX + ValueX, CurrY))
            fnt.Dispose()
        End If

    End Sub
    '-----------------------------------------
    '１行の出力
    Public Sub drawItemLine(ByVal text As String, Optional ByVal underLine As FontStyle = FontStyle.Regular)
        ' When this side has no title piece, the text is blanked and only the row is consumed.
        Dim iPage As Integer = pCrrSide
        If pCrrSide >= pTitleArr.Count Then
            iPage = 0
            text = ""
        End If

        ' On a new page the current side's title piece is repeated first. CurrY steps back one
        ' row, the nested call places the title on the first row, and CurrY moves down again so
        ' the text lands on the second row.
        If setNextPointF(ItemLineH, False) And LenB(pTitleArr(iPage)) > 0 Then
            CurrY -= ItemLineH
            drawItemLine(pTitleArr(iPage), FontStyle.Underline)
            CurrY += ItemLineH

        End If

        ' Lines always start at X 0 and ignore CurrX.
        If CurrPage = TargetPage And (LenB(text) > 0) Then

            Dim fnt As New Font(FontName, getFontSize(FontSizeS), FontStyle.Regular Or underLine)
            Dim sf As New StringFormat
            sf.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
            GraphEvt.Graphics.DrawString(text,
              fnt,
              BrushBlk,
              getPointF(0, CurrY), sf)
            fnt.Dispose()
            sf.Dispose()

        End If

    End Sub
    '-----------------------------------------
    '画像データの出力
    '  imgFile : イメージファイル名
    Public Sub drawImageFile(ByVal imgFile As String, Optional ByVal imgW As Integer = 0, Optional ByVal imgH As Integer = 0)
        Dim img As Bitmap
        Dim imgWidth As Single
        Dim imgHeight As Single

        ' Any load failure skips the image without moving the cursor.
        Try
            img = New Bitmap(imgFile)

        Catch ex As System.Exception
            Return
        End Try

        imgWidth = img.Width
        imgHeight = img.Height
        ' The given sizes are used only when both are positive; otherwise the bitmap's pixel size
        ' is used as the size in tenths.
        If imgW > 0 And imgH > 0 Then
            imgWidth = imgW
            imgHeight = imgH
        End If

        ' Reserves the image height plus one row, which may start a new page.
        setNextPointF(imgHeight + ItemLineH, False)

        ' Images are drawn only on the first side.
        If CurrPage = TargetPage And imgHeight > 0 And pCrrSide = 0 Then
            ' The image's top sits half a row below the start of its reserved space: with CurrY
            ' 850 after reserving 300 + 50, the top is 850 - 300 + 25 = 575 past the top margin,
            ' at the left margin.
            Dim drawRect As New RectangleF(LeftMargin / 10.0,
                                           (TopMargin + CurrY - imgHeight + ItemLineH / 2) / 10.0,
                                           imgWidth / 10.0!,
                                           imgHeight / 10.0!)

            GraphEvt.Graphics.DrawImage(img, drawRect)
        End If
        img.Dispose()

    End Sub
    '-----------------------------------------
    'フッター出力
    Private Sub drawFooter()
        If CurrPage = TargetPage Then
            Dim lineLen As Single
            Dim topY As Single
            Dim iPage As Integer = pCrrSide
            Dim iMax As Integer = pSideMax
            ' Before any layout has finished pSideMax is 0, so it is treated as a single side.
            If iMax = 0 Then
                iMax = 1
            End If
            If pCrrSide >= pTitleArr.Count Then
                iPage = 0
            End If

            ' The rule sits Margin above the printable bottom, and the page text sits 25 below it,
            ' roughly centred.
            lineLen = PaperWidth - LeftMargin - RightMargin
            topY = PaperHeight - TopMargin - BottomMargin - Margin
            GraphEvt.Graphics.DrawLine(Pen01Blk,
                                         getPointF(0, topY),
                                         getPointF(lineLen, topY))

            ' Pages are numbered within a side: with LastPage 6 and 3 sides, CurrPage 5 on side 2
            ' prints YPage 1/2 and XPage 3/3.
            Dim pageData As String = ((CurrPage - 1) Mod (LastPage / iMax)) + 1
            pageData = "YPage " & pageData & "/" & (LastPage / iMax).ToString()
            pageData += " : (XPage " & (pCrrSide + 1) & "/" & iMax & ")"
            Dim fnt As New Font(FontName, getFontSize(FontSizeS), FontStyle.Regular)
            GraphEvt.Graphics.DrawString(pageData,
              fnt,
              BrushBlk,
              getPointF(lineLen / 2.0 - 100.0, topY + 25.0))
            fnt.Dispose()
        End If
    End Sub
    '-----------------------------------------
    '次のページへ
    Public Sub gotoNewPage(Optional ByVal opt As Boolean = True)

        ' Preview passes False when it restarts the data for another side, so that page counts
        ' toward CurrPage but not pOrigPage. drawHeader, which every shown caller runs next,
        ' resets CurrX to 0.
        CurrPage += 1
        If opt Then
            pOrigPage += 1
        End If
        CurrX = LeftMargin
        CurrY = ItemTopY

    End Sub
    '-----------------------------------------
    '印刷実行の最後の処理
    Public Sub endOfPrint()

        ' The total is the page count of the final pass times the largest side count, for example
        ' 2 × 3 = 6.
        LastPage = pOrigPage
        If pCntMax > 0 Then
            LastPage *= pCntMax
        End If
        ' Side count that LastPage was computed with, for the footers of the next layout.
        pSideMax = pCntMax

        CurrPage = 1
        pOrigPage = 1
        pCrrSide = 0

    End Sub

    '-----------------------------------------
    '印刷ファイルのデータ取得
    Public Sub readPrintData(ByVal path As String)
        ' TextFieldParser turns each row into a String array and handles quoted fields. The list
        ' replaces pDataArr only after the whole file has been read, so a parse error leaves the
        ' old data in place.
        Dim lstAll As New ArrayList
        Dim objParser As Microsoft.VisualBasic.FileIO.TextFieldParser
        Dim line() As String

        Try
            ' The file is read in the code page the program writes it in (Encoding.Default). If the
            ' file cannot be opened, pDataArr keeps its previous value.
            objParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(path, System.Text.Encoding.Default)
        Catch ex As System.Exception
            Return
        End Try
        With objParser
            .Delimiters = New String() {","}
            ' Spaces are kept because split lines depend on runs of double spaces and on exact
            ' byte offsets.
            .TrimWhiteSpace = False

            'Iterate through the rows
            Try
                While Not objParser.EndOfData
                    'Get the current row
                    line = .ReadFields()
                    lstAll.Add(line)
                End While
            Finally
                .Close()
            End Try
        End With

        pDataArr = lstAll

    End Sub
    '-----------------------------------------
    'Titleを印刷文字サイズの情報から複数行に分割
    Public Sub splitTitle(ByVal text As String)
        Dim stFind As String = text
        ' The title is measured in the item font, and the width is scaled by 10 into the same
        ' tenths units as lineLen.
        Dim tgtFont As Font = New Font(FontName, getFontSize(FontSizeS), FontStyle.Regular)
        Dim lineLen As Single
        Dim fntWidth As Single
        Dim p1Len As Integer
        Dim i As Integer = 0
        Dim iStart As Integer = 0

        lineLen = PaperWidth - LeftMargin - RightMargin
        fntWidth = GraphEvt.Graphics.MeasureString(stFind, tgtFont).Width * 10
        tgtFont.Dispose()
        ' The number of bytes that fit on one line is estimated proportionally: a 300-byte title
        ' measuring 3600 on an 1800-wide line gives 150 bytes per piece. A zero width yields one
        ' piece.
        If fntWidth > 0 Then
            p1Len = Int(LenB(stFind) * lineLen / fntWidth)
        Else
            p1Len = LenB(stFind) + 1
        End If

        ' Each call replaces the previous title's pieces, which later id 16 rows then use.
        If pTitleArr.Count > 0 Then pTitleArr.Clear()
        If pCutPointArr.Count > 0 Then pCutPointArr.Clear()
        ' Pieces are cut while the remaining text is at least one full line long, and the shorter
        ' remainder becomes the last piece.
        While p1Len <= LenB(stFind)
            Dim stLine As String = MidB(stFind, 0, p1Len)
            ' Each piece ends just after its last run of two spaces, so a column is not cut in
            ' half. The character index from LastIndexOf is converted to a byte count.
            ' With no double space, the whole piece is taken.
            Dim iPos As Integer = stLine.TrimEnd(" "c).LastIndexOf("  ")
            If iPos < 0 Then
                i = Math.Max(LenB(stLine), 1)
            Else
                i = LenB(stLine.Substring(0, iPos + 2))
            End If
            stFind = MidB(stFind, i)
            pTitleArr.Add(MidB(stLine, 0, i))
            ' Cut points are cumulative byte offsets: pieces of 120, 130 and 50 bytes give 120,
            ' 250 and 300.
            pCutPointArr.Add(iStart + i)
            iStart += i
            i += 1
        End While
        pTitleArr.Add(stFind)
        pCutPointArr.Add(iStart + LenB(stFind))

        ' Keeps the largest piece count of any title in the pass, and that count becomes the
        ' number of sides.
        If pCntMax < pTitleArr.Count Then
            pCntMax = pTitleArr.Count
        End If
    End Sub

    '-----------------------------------------
    '文字列のバイト数の取得
    Private Function LenB(ByVal str As String) As Integer
        ' Byte length in Shift_JIS, where ASCII characters take one byte and full-width characters
        ' two; all piece and cut arithmetic uses this unit.
        LenB = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(str)
    End Function

    '文字列の取得
    Private Function MidB(stTarget As String, ByVal iStart As Integer, ByVal iByteSize As Integer) As String
        ' Takes iByteSize bytes from zero-based byte iStart of the Shift_JIS encoding and decodes
        ' them back into a string.
        Dim bytes() As Byte
        Dim sjis As System.Text.Encoding

        sjis = System.Text.Encoding.GetEncoding("Shift_JIS")
        bytes = sjis.GetBytes(stTarget)
        MidB = sjis.GetString(bytes, iStart, iByteSize)

    End Function
    ''' <summary>
    ''' Same as above, but takes everything from byte iStart to the end.
    ''' </summary>
    Private Function MidB(stTarget As String, ByVal iStart As Integer) As String
        Dim bytes() As Byte
        Dim sjis As System.Text.Encoding

        sjis = System.Text.Encoding.GetEncoding("Shift_JIS")
        bytes = sjis.GetBytes(stTarget)
        MidB = sjis.GetString(bytes, iStart, bytes.Length - iStart)

    End Function

End Module
