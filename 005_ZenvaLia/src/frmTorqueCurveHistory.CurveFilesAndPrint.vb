' Saves, reloads and prints torque curve histories held in the result grid and the charts of this
' form. fileWriteCurveData writes a text file with a title, version, unit, the assignment and
' index lines and a header. Each grid row then adds an assign data line, a date-time line, a point
' count and one "value,rpm,time" line per chart point. fileReadCurveData reads the same layout
' back, refills the grid and draws each curve through dispChartDataSet. Counting from the last
' grid column, both share the chart line index, the DataA(2) field, the raw assign string,
' date-time, point count and NG flag; ButtonPri_Click prints checked rows with a saved chart
' bitmap.
Imports System.IO
Imports C1.Win.C1Chart
Imports ZenvaLia.MdlHNRCommon
Imports FarPoint.Win.Spread
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlCommon

Partial Public Class frmTorqueCurveHistory
    Inherits System.Windows.Forms.Form


    ''' <summary>データファイル書込</summary>
    ''' <param name="fnm">ファイル名</param>
    ''' <returns>True:成功,False:失敗</returns>
    Private Function fileWriteCurveData(ByVal fnm As String) As Boolean
        Dim resultCnt As Integer
        ' result is set to True (-1) and never changed here, so once the file opens the function
        ' returns True.
        Dim result As Integer = True
        Dim i As Integer
        Dim ll As Integer
        Dim strDa As String

        Dim sw As StreamWriter
        Try
            ' Overwrites any existing file using the system default encoding, the same encoding
            ' fileReadCurveData reads with.
            sw = New StreamWriter(fnm, False, System.Text.Encoding.Default)
        Catch ex As Exception
            '書込みプロトコルオープンに失敗しました！
            gMsgOut(36, "")
            ' On open failure a message is shown and nothing is written.
            Return False
        End Try

        'タイトル行
        sw.Write("EH2_TrqCurveHistory_" & vbCrLf)
        'データ
        sw.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) & vbCrLf)
        sw.Write(String.Format("{0}", unit) & vbCrLf)


        Dim assignStr As String = ""
        ' Builds a comma list of every assign.DataA slot up to _RESULTASSIGNCNTMAX.
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If i = 0 Then
                assignStr = ""
            Else
                assignStr = assignStr & ","
            End If
            assignStr = assignStr & assign.DataA(i).ToString
        Next i
        ' Two leading empty fields line up with the Pointer and Flag header columns; the reader
        ' fills slots from field 2 and takes the field count minus two as the slot count (48 or
        ' 64).
        assignStr = ",," & assignStr
        sw.Write(assignStr & vbCrLf)

        Dim assignIndexStr As String = ""
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If i = 0 Then
                assignIndexStr = ""
            Else
                assignIndexStr = assignIndexStr & ","
            End If
            assignIndexStr = assignIndexStr & assign.IndexA(i).ToString
        Next i
        assignIndexStr = ",," & assignIndexStr
        ' The index line has the same shape; the reader tells it apart from the header with
        ' CheckIndexData.
        sw.Write(assignIndexStr & vbCrLf)


        strDa = ""
        ' Splitting the prefixed list again makes Da(2) onward the DataA values.
        Dim Da() As String = assignStr.Split(","c)
        For i = 2 To Da.GetLength(0) - 1
            ' DataA values are 1-based into GL_ResultAssign: a value of 5 gives
            ' GL_ResultAssign(4).Assign, while 0 or anything above _RESULTASSIGNCNTMAX gives an
            ' empty header column.
            resultCnt = Val(Da(i)) - 1
            If resultCnt >= 0 And resultCnt <= _RESULTASSIGNCNTMAX - 1 Then
                strDa = strDa & GL_ResultAssign(resultCnt).Assign & ","
            Else
                strDa = strDa & ","
            End If
        Next i

        ' Removes the trailing comma and names the two leading columns.
        If strDa <> "" Then
            'Pointer,Flagを追加
            strDa = "Pointer,Flag," & strDa.Substring(0, strDa.Length - 1)
        End If

        ' The reader reads this header line and discards it without parsing.
        strDa = AddHanteiHeader(GL_System.Project(PIdx), strDa, assign, selectResultAssign)
        sw.Write(strDa & vbCrLf)

        With FpSpread_SheetResult
            For i = 0 To .RowCount - 1
                ' Only rows with a filled assign string column are written; the reader clears that
                ' column to "" on every row, so unused rows are skipped.
                If .Cells(i, .ColumnCount - 3).Text <> "" Then
                    ' Record order is assign data line, date-time, count, then points;
                    ' fileReadCurveData depends on this order.
                    assignStr = AssignDataMakeToAll(assign, .Cells(i, .ColumnCount - 3).Text)
                    assignStr = AddHanteiPart(GL_System.Project(PIdx), assign, assignStr, selectResultAssign)
                    sw.Write(assignStr & vbCrLf)

                    'Pointer + Flag
                    strDa = .Cells(i, .ColumnCount - 4).Text
                    sw.Write(strDa & vbCrLf)
                    ' The count comes from the point count column, which the reader sets to the
                    ' number of points loaded.
                    resultCnt = Val(.Cells(i, .ColumnCount - 5).Text)
                    sw.Write(resultCnt.ToString & vbCrLf)

                    Dim wkArray() As String = Nothing
                    ' With a zero count no point lines follow, so the next line read back is the
                    ' next record's assign data.
                    If resultCnt <> 0 Then
                        ' The last column holds the chart series index for this row; ll is reused
                        ' as the loop counter afterwards.
                        ll = Val(.Cells(i, .ColumnCount - 1).Text)
                        getChartData(ll, wkArray)

                        ' One line per chart point; the number of lines follows the series length
                        ' from getChartData.
                        For ll = 0 To wkArray.GetLength(0) - 1
                            sw.Write(wkArray(ll) & vbCrLf)
                        Next ll
                    Else
                        '空データ
                    End If
                End If
            Next i

        End With

        sw.Close()

        Return (Not result = 0)

    End Function
    '*************************************************************************
    ' 関数名 : getChartData()
    ' 機能説明 : チャートの値を取得する
    ' 返り値 : なし
    '*************************************************************************
    Private Sub getChartData(ByVal lIdx As Integer, ByRef dd() As String)
        ' Series lIdx of Chart(1) supplies the value (Y) and time (X); the same index in Chart(0)
        ' supplies rpm from its X, so both charts must keep their series in the same order.
        Dim ds As ChartDataSeries = Chart(1).ChartGroups(0).ChartData.SeriesList(lIdx)
        Dim rpm As ChartDataSeries = Chart(0).ChartGroups(0).ChartData.SeriesList(lIdx)
        Dim i As Integer

        ReDim dd(0 To ds.Y.Length - 1)
        For i = 0 To ds.Y.Length - 1
            ' Builds "value,rpm,time": value formatted by GetMaxMinFormat for this spindle, rpm as
            ' plain text, time to one decimal, e.g. 12.34 gives "12.3".
            dd(i) = Format(ds.Y(i), GetMaxMinFormat(Me.spindle)) & ","       'MIN/MAX/Grad
            dd(i) = dd(i) & rpm.X(i) & ","                                      'RPM X
            dd(i) = dd(i) & Format(ds.X(i), "###0.0")                               'TIME
        Next i

    End Sub

    '*************************************************************************
    ' 関数名 : ButtonFR_Click()
    ' 機能説明 : データファイル読込ボタンクリック時の処理
    '
    ' 返り値 : なし
    '*************************************************************************
    Private Sub ButtonFR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFR.Click
        Dim selectFile As String = ""

        ' Continues only when OpenFileNameSelect returns 1; a file whose title does not pass
        ' HNRFileCheck stops here before any state changes.
        If OpenFileNameSelect(Me, gCommonMsgData(9), selectFile, GL_StartIni.FILE_DATACURVEHISTORY) = 1 Then
            If HNRFileCheck(selectFile, "EH2_TrqCurveHistory_") <> 0 Then Return
            ' The chosen path goes to the project settings first and is copied to GL_StartIni
            ' after the read.
            GL_System.Project(PIdx).iniFile.FILE_DATACURVEHISTORY = selectFile
            'ファイルオープン中のカーソル
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Layout is suspended while column 0 of every row is set to 0 and its cell painted
            ' white.
            FpSpreadResult.SuspendLayout()
            With FpSpread_SheetResult
                Dim defaultSheetDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel =
                    CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
                For row As Integer = 0 To .RowCount - 1
                    'RowDelは常に未選択で開始する
                    defaultSheetDataModel.SetValue(row, 0, 0)
                    .Cells(row, 0).BackColor = Color.White
                Next row
            End With
            FpSpreadResult.ResumeLayout(True)

            ' The reader clears the grid again and sets column 0 to 1 on each row it loads.
            fileReadCurveData(selectFile)
            getCurveDataCheckBoxDisp(True)

            GL_StartIni.FILE_DATACURVEHISTORY = GL_System.Project(PIdx).iniFile.FILE_DATACURVEHISTORY
            ' ButtonCurveRead is disabled once a file has been loaded.
            Me.ButtonCurveRead.Enabled = False

            '元に戻す
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    '*************************************************************************
    ' 関数名 : filereadCurveData()
    ' 機能説明 : データファイル読込処理
    ' 返り値 : True:成功,False:失敗
    ' 機 能 : チャートグラフを求めに行く
    '*************************************************************************
    Private Function fileReadCurveData(ByVal fnm As String) As Boolean
        ' Set only when a field sits at the DataA(4) position; it feeds CheckNG for the NG flag
        ' column.
        Dim resultReturn As UInteger
        Dim resultReturn2 As UInteger
        Dim resultReturn3 As UInteger
        Dim result As Integer
        Dim strDa As String
        Dim i, j, k As Integer
        Dim strDa2 As String
        Dim RowNo As Integer
        Dim strDateTime As String
        Dim strTime As String
        Dim strTorque As String
        Dim strRpm As String
        Dim Torq() As Double
        Dim Rpm() As Double
        Dim time() As Double
        Dim resultCnt As Integer
        Dim resultResv As Integer

        '****************************
        'チャートグラフ作成用のバッファを生成
        '****************************

        ReDim Torq(0)
        ReDim Rpm(0)
        ReDim time(0)

        ' Starts from the full slot count, replaced by 48 or 64 when the assign line has a
        ' different field count.
        resultResv = _RESULTASSIGNCNTMAX

        ' Assignments are reset before opening, so a failed read leaves them at None.
        selectResultAssign = enSelectResultAssign.None
        assign.Init(GL_System.Project(PIdx), 0, enSelectResultAssign.None)
        FpSpreadResult.SuspendLayout()
        With FpSpread_SheetResult
            Dim defaultSheetDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel =
                CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)

            result = True

            Dim sReaderRead As StreamReader
            Dim result1 As Integer = 0
            Try
                ' An open failure jumps to the error label and returns False without a message.
                sReaderRead = New StreamReader(fnm, System.Text.Encoding.Default)
            Catch ex As Exception
                result1 = 1
            End Try
            If result1 = 1 Then GoTo FileReadData_err

            Try
            'タイトル行
            strDa = sReaderRead.ReadLine
            ' Ver is kept in a form field and passed to DeleteHanteiPart and AssignDataMake for
            ' every record.
            Ver = sReaderRead.ReadLine
            ' The first five characters are parsed as a number: "02.01" gives 2.01 and is rejected
            ' with message 164, "02.02" is accepted.
            If Double.Parse(Ver.Substring(0, 5)) <= 2.01 Then
                'V2.1以前はエラー
                gMsgOut(164, "")
                sReaderRead.Close()
                ' Setting the reader to Nothing keeps the Finally block from closing it a second
                ' time.
                sReaderRead = Nothing
                GoTo FileReadData_err
            End If

            ' The unit stays local until every record is read and is only then copied to unit.
            Dim unitD As Integer = Val(sReaderRead.ReadLine)

            'Assign名
            strDa = sReaderRead.ReadLine

            Dim Da() As String = strDa.Split(","c)
            ' The field count minus two is the slot count. If it equals _RESULTASSIGNCNTMAX the
            ' selection stays None; 64 chooses InspectionTrq; 48 or any other count chooses
            ' Standard with 48 slots, e.g. 52 fields also give 48.
            If Da.Length - 2 <> resultResv Then
                '2020/03/06 ADD START
                If Da.Length - 2 = 48 Then
                    resultResv = 48
                    selectResultAssign = enSelectResultAssign.Standard
                ElseIf Da.Length - 2 = 64 Then
                    resultResv = 64
                    selectResultAssign = enSelectResultAssign.InspectionTrq
                Else
                    resultResv = 48
                    selectResultAssign = enSelectResultAssign.Standard
                End If
                '2020/03/06 ADD END
            End If

            ' assign is initialised again with mode 3 and the chosen selection before DataA is
            ' filled.
            Call assign.Init(GL_System.Project(PIdx), 3, selectResultAssign)

            For i = 0 To resultResv - 1
                ' A short line leaves the remaining slots as Init set them.
                If i + 2 < Da.Length Then
                    assign.DataA(i) = CInt(Da(i + 2))
                End If
            Next i

            strDa = sReaderRead.ReadLine          'Index
            ' The index line is optional. If CheckIndexData rejects it, the line just read was the
            ' header; otherwise the header is read and dropped below. Either way the next ReadLine
            ' gives the first record.
            Dim indexExist As Boolean = CheckIndexData(strDa)
            If indexExist Then
                Da = strDa.Split(","c)

                For i = 0 To resultResv - 1
                    If i + 2 < Da.Length Then
                        assign.IndexA(i) = CInt(Da(i + 2))
                    End If
                Next i

                strDa = sReaderRead.ReadLine
            Else
                For i = 0 To resultResv - 1
                    ' Without an index line, IndexA is copied from the current spindle's
                    ' ResultAssign settings.
                    assign.IndexA(i) = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign.IndexA(i)
                Next i
            End If


            Call getCurveDataCheckBoxDisp(True)
            '*** データ開始
            DataType = 1

            '2020/08/09 ADD START
            lineIdxPointer(0) = 0    '縦ライン無選択
            sheetIdxPointer(0) = 0
            selectLineIdx = -1
            svSelectLineIdx = -1
            selectLineID = -1
            svSelectLineID = -1
            selectLinePosA(0) = 0
            selectLinePosB(0) = 0
            selectLinePosA(1) = 0
            selectLinePosB(1) = 0
            Me.chartInit()
            '2020/08/09 ADD END


            'Assign名リスト
            Call assignListMake(assign)

            'データクリア
            For row As Integer = 0 To .RowCount - 1
                ' Every row is cleared: column 0 unchecked, result columns empty and white, and
                ' the last column set to -1, meaning no chart line.
                defaultSheetDataModel.SetValue(row, 0, 0)
                For col As Integer = 2 To .ColumnCount - 1
                    defaultSheetDataModel.SetValue(row, col, "")
                    .Cells(row, col).BackColor = Color.White
                Next col
                'Pointer状態表示カラム(8)
                defaultSheetDataModel.SetValue(row, .ColumnCount - 1, -1)

            Next row

            RowNo = 0

            '結果ASSIGN値 → 表示インデックス変換
            Dim IndexTbl(resultResv - 1) As Integer
            ' IndexTbl maps assign values to display positions; each field goes into display
            ' position + 2.
            Call GetResultIndex(assign, IndexTbl)

            ' Reading stops at end of file, at an empty line, or when the grid is full; further
            ' records are ignored.
            Do While sReaderRead.Peek() <> -1 '*** EOF 末行ならブレーク
                '*** ファイルデータ  １ライン読込み
                strDa = sReaderRead.ReadLine
                If strDa = "" Then Exit Do '*** 空行  ブレーク

                '*** 検査情報の削除
                strDa = DeleteHanteiPart(GL_System.Project(PIdx), strDa, Ver, selectResultAssign)

                'Assignメンバーに従ってデータ分割
                strDa2 = AssignDataMake(assign, strDa, Ver)

                'GridColorを求める
                Dim AssignHantei As String = AssignDataJudgeMake(GL_System.Project(PIdx), assign, strDa2,
                                                                 selectResultAssign, 0, 0)
                ' Each judgement code picks a color: "" 0, " " 1, O 2, N 3, L 4, H 5, "1" 6, n 7,
                ' E 9, P 10, anything else light gray; color 8 is applied only below for NG
                ' results. The array has one more element than codes.
                Dim gridGetCol() As String = AssignHantei.Split(","c)
                Dim gridSetColor(gridGetCol.GetLength(0)) As Color
                For j = 0 To gridGetCol.GetLength(0) - 1
                    If gridGetCol(j) = "" Then
                        gridSetColor(j) = gGridColor(0)
                    ElseIf gridGetCol(j) = " " Then
                        gridSetColor(j) = gGridColor(1)
                    ElseIf gridGetCol(j) = "O" Then
                        gridSetColor(j) = gGridColor(2)
                    ElseIf gridGetCol(j) = "H" Then
                        gridSetColor(j) = gGridColor(5)
                    ElseIf gridGetCol(j) = "L" Then
                        gridSetColor(j) = gGridColor(4)
                    ElseIf gridGetCol(j) = "N" Then
                        gridSetColor(j) = gGridColor(3)
                    ElseIf gridGetCol(j) = "1" Then
                        gridSetColor(j) = gGridColor(6)
                    ElseIf gridGetCol(j) = "n" Then
                        gridSetColor(j) = gGridColor(7)
                    ElseIf gridGetCol(j) = "E" Then
                        gridSetColor(j) = gGridColor(9)
                    ElseIf gridGetCol(j) = "P" Then
                        gridSetColor(j) = gGridColor(10)
                    Else
                        gridSetColor(j) = Color.LightGray
                    End If
                Next j

                '日付時刻
                strDateTime = sReaderRead.ReadLine
                'データ数
                resultCnt = Val(sReaderRead.ReadLine)

                strTorque = ""
                strRpm = ""
                strTime = ""
                ' All point lines are read even for records skipped later, so the reader stays on
                ' record boundaries. Lines "1.5,200,0.1" and "1.7,210,0.2" give strTorque
                ' "1.5,1.7", strRpm "200,210" and strTime "0.1,0.2".
                For i = 0 To resultCnt - 1
                    strDa = sReaderRead.ReadLine        'Torque, Rpm, Time
                    Dim TrqRpmTime() As String = strDa.Split(","c)
                    If i <> resultCnt - 1 Then
                        strTorque = strTorque & TrqRpmTime(0) & ","
                        strRpm = strRpm & TrqRpmTime(1) & ","
                        strTime = strTime & TrqRpmTime(2) & ","
                    Else
                        strTorque = strTorque & TrqRpmTime(0)
                        strRpm = strRpm & TrqRpmTime(1)
                        strTime = strTime & TrqRpmTime(2)
                    End If


                Next i

                '結果を表示
                Dim Da2() As String = strDa2.Split(","c)

                Dim stra As String = strDa2
                Da = stra.Split(","c)
                ' Finds where the fields assigned to slots 4, 38 and 46 (judgement values) and
                ' slot 0 (spindle ID) sit in the split record.
                Dim assignListIdx2 As Integer = GetAssignListToIndex(assign, assign.DataA(4))
                Dim assignListIdx6 As Integer = GetAssignListToIndex(assign, assign.DataA(38))
                Dim assignListIdx7 As Integer = GetAssignListToIndex(assign, assign.DataA(46))
                Dim assignListIdx As Integer = GetAssignListToIndex(assign, assign.DataA(0))
                ' The spindle ID field has its quotes removed; an unknown spindle gives a negative
                ' index and the record is skipped.
                Dim assignListIdx1 As Integer = GetSpindleIDToIdx(GL_System.Project(PIdx), CInt(Da(assignListIdx).Replace(Chr(34), "")))

                If assignListIdx1 < 0 Then resultCnt = 0

                '有効なスピンドルのみ
                If resultCnt = 0 Then Continue Do
                ' Each field's column is found through GetResultSignalNo, DataA and IndexTbl, plus
                ' 2 for the two leading columns.
                For i = 2 To UBound(Da)
                    Dim lngRslt As Integer = GetResultSignalNo(assign, i - 2)
                    Dim lngIdx As Integer = GetResultDispIndex(assign.DataA(lngRslt), IndexTbl)
                    Dim lngCol As Integer = lngIdx + 2

                    ' The three judgement fields are decoded to text; an NG result, or a nonzero
                    ' return from GetHantei3, replaces the cell color with color 8.
                    If i = assignListIdx2 Then
                        strDa = ""
                        Call GetHantei(Da(i).Replace(Chr(34), ""), strDa, resultReturn)
                        defaultSheetDataModel.SetValue(RowNo, lngCol, strDa)
                        If strDa = "NG" Then
                            gridSetColor(i - 2) = gGridColor(8)
                        End If
                    ElseIf i = assignListIdx6 Then
                        strDa = ""
                        Call GetHantei2(Da(i).Replace(Chr(34), ""), strDa, resultReturn2)
                        defaultSheetDataModel.SetValue(RowNo, lngCol, strDa)
                        If strDa = "NG" Then
                            gridSetColor(i - 2) = gGridColor(8)
                        End If
                    ElseIf i = assignListIdx7 Then
                        strDa = ""
                        Call GetHantei3(Da(i).Replace(Chr(34), ""), strDa, resultReturn3)
                        defaultSheetDataModel.SetValue(RowNo, lngCol, strDa)
                        If resultReturn3 <> 0 Then
                            gridSetColor(i - 2) = gGridColor(8)
                        End If
                    Else
                        defaultSheetDataModel.SetValue(RowNo, lngCol, Da(i).Replace(Chr(34), ""))
                    End If
                    .Cells(RowNo, lngCol).BackColor = gridSetColor(i - 2)
                Next i

                ' The value of the field assigned to slot 2 is copied to the second-to-last
                ' column.
                defaultSheetDataModel.SetValue(RowNo, .ColumnCount - 2,
                          Da(GetAssignListToIndex(assign, assign.DataA(2))).Replace(Chr(34), ""))

                ' The raw assign string is kept so fileWriteCurveData and ButtonPri_Click can
                ' rebuild records from it.
                defaultSheetDataModel.SetValue(RowNo, .ColumnCount - 3, strDa2)     'assign

                ' The NG flag from CheckNG is stored and also passed to dispChartDataSet below.
                defaultSheetDataModel.SetValue(RowNo, .ColumnCount - 6, IIf(CheckNG(resultReturn), 1, 0))

                ' Each loaded row starts checked, ready for printing.
                defaultSheetDataModel.SetValue(RowNo, 0, 1)


                '*** グラフを作成しに行く
                lineIdxPointer(0) = getNODataLineIdx()

                ' Converts the comma lists into the torque, rpm and time arrays.
                TextToDouble((strTorque), Torq)
                TextToDouble((strRpm), Rpm)
                TextToDouble((strTime), time)


                For k = 0 To UBound(Torq)
                    Torq(k) = Torq(k)
                Next k
                For k = 0 To UBound(time)
                    time(k) = time(k)
                Next k
                For k = 0 To UBound(Rpm)
                    Rpm(k) = Rpm(k)
                Next k

                ' Draws the curve into the free chart line returned by getNODataLineIdx, using the
                ' column 2 value and the NG flag.
                Call dispChartDataSet(lineIdxPointer(0), Torq, Rpm, time, Val(.Cells(RowNo, 2).Text),
                                      Val(.Cells(RowNo, .ColumnCount - 6).Text))


                ' The point count is UBound(Torq) + 1, the count fileWriteCurveData writes back.
                defaultSheetDataModel.SetValue(RowNo, .ColumnCount - 5, UBound(Torq) + 1)

                defaultSheetDataModel.SetValue(RowNo, .ColumnCount - 4, strDateTime)

                'GridにNo.で持っておく
                defaultSheetDataModel.SetValue(RowNo, .ColumnCount - 1, lineIdxPointer(0))
                RowNo = RowNo + 1
                If RowNo = .RowCount Then Exit Do   '*** spread.RowCount抜け
            Loop
            '読み込んだファイルの状態を保存
            assign = assign
            ' unit changes only after a full read, so a rejected file leaves it unchanged.
            unit = unitD

            sReaderRead.Close()
            sReaderRead = Nothing
            Finally
                ' Closes the reader if an exception leaves the block before the normal close.
                If sReaderRead IsNot Nothing Then sReaderRead.Close()
            End Try

            GoTo FileReadCurveData_Exit

' Reached from an open failure or an old version; both paths then reach ResumeLayout.
FileReadData_err:
            result = False

FileReadCurveData_Exit:
        End With
        FpSpreadResult.ResumeLayout(True)

        Return (Not result = 0)

    End Function

    '*************************************************************************
    ' 関数名 : ButtonStop_Click()
    ' 機能説明 : ポーリング停止ボタンクリック時の処理
    ' 返り値 : なし
    '*************************************************************************
    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ButtonStop.Click
        ' A controller logging stop takes priority: if pStsCheck exists only AbortReq is set, and
        ' the curve logging branch is not reached on this click.
        If m_bCtrlLogging = True Then
            'データロガー終了
            If IsNothing(pStsCheck) Then
            Else
                pStsCheck.AbortReq = True
                Me.ButtonStop.Enabled = False
                Exit Sub
            End If
        End If

        If m_bCurveLogging = True Then
            'データロガー終了
            If IsNothing(pStsCheckCurve) Then
            Else
                ' The curve stop only sets m_bCurveReadStopReq; disabling the button keeps the
                ' request from being sent twice.
                m_bCurveReadStopReq = True
                Me.ButtonStop.Enabled = False
                Exit Sub
            End If
        End If
    End Sub


    '*************************************************************************
    ' 関数名 : sheetResultDataCheckGraph()
    ' 機能説明 : 印刷処理チェック（チェックボックスオンがあるか？）
    ' 返り値 : True:成功,False:失敗
    '*************************************************************************
    Private Function sheetResultDataCheckGraph() As Integer
        ' Returns True (-1) when no row is checked and False (0) at the first checked row;
        ' ButtonPri_Click proceeds on False.
        Dim result As Integer = True
        Dim i As Integer

        With FpSpread_SheetResult
            For i = 0 To .RowCount - 1
                ' A row counts as checked when its value is 1 or True, since the reader stores 1.
                If .Cells(i, 0).Value = 1 Or .Cells(i, 0).Value = True Then
                    result = False
                    Exit For
                End If
            Next i
        End With

        Return result
    End Function

    '*************************************************************************
    ' 関数名 : ButtonPri_Click()
    ' 機能説明 : データファイル印刷ボタンクリック時の処理
    ' 返り値 : なし
    '*************************************************************************
    Private Sub ButtonPri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ButtonPri.Click
        Dim strDa() As String
        Dim IndexTbl() As Integer
        Dim Da(,) As String
        Dim errResult As Boolean
        Dim resultReturn As UInteger
        Dim strHantei As String
        Dim resultReturn2 As UInteger
        Dim strHantei2 As String
        Dim resultReturn3 As UInteger
        Dim strHantei3 As String
        Dim pdoc As New System.Drawing.Printing.PrintDocument()

        ' Printing needs the default printer.
        If pdoc.PrinterSettings.IsDefaultPrinter = False Then
            'デフォルトのプリンタが有りません。プリンタの設定を確認してください
            gMsgOut(48, "")
            Exit Sub
        End If

        'Chart out Temp
        Dim TempFnm As String
        ' The bitmap name carries a timestamp to the second, so repeated prints do not share a
        ' file.
        TempFnm = GetBRIRITECSystemPath("\Temp") + "\EH2_TrqCurveHistoryPic_"
        Dim newFnm As String
        newFnm = TempFnm & Now.ToString("yyyy-MM-dd-HHmmss") & ".bmp"

        '結果数
        Dim resultCnt As Integer = _RESULTASSIGNCNTMAX
        ' The slot count follows the selection: 48 for Standard, 64 for InspectionTrq, otherwise
        ' _RESULTASSIGNCNTMAX.
        If selectResultAssign = enSelectResultAssign.Standard Then
            resultCnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            resultCnt = 64
        End If

        '結果ASSIGN値 → 表示インデックス変換
        ReDim IndexTbl(resultCnt - 1)
        Call GetResultIndex(assign, IndexTbl)
        Dim AssignList() As Integer = GL_System.Project(PIdx).getAssignList(selectResultAssign)
        Dim e1 As Integer = 1
        Dim id As Integer
        Dim yID As Integer
        ' With the TIME radio button checked, Chart(0) is saved as the bitmap, otherwise Chart(1);
        ' yID repeats this choice for PrintDataOutGraph.
        If Me.RadioButtonTIME.Checked = True Then
            id = 0
        Else
            id = 1
        End If

        Chart(id).SaveImage(newFnm, Drawing.Imaging.ImageFormat.Bmp)

        ReDim strDa(5)
        ' The six cursor label texts (A, B and A-B) are printed only when a line is selected;
        ' otherwise they are blank.
        If Me.selectLineIdx = -1 Then
            strDa(0) = ""
            strDa(1) = ""
            strDa(2) = ""
            strDa(3) = ""
            strDa(4) = ""
            strDa(5) = ""
        Else
            strDa(0) = LabelTRQA.Text
            strDa(1) = LabelA.Text
            strDa(2) = LabelTRQB.Text
            strDa(3) = LabelB.Text
            strDa(4) = LabelTRQAB.Text
            strDa(5) = LabelAB.Text
        End If


        If Me.RadioButtonTIME.Checked = True Then
            yID = 0
        Else
            yID = 1
        End If

        With FpSpread_SheetResult
            If sheetResultDataCheckGraph() = False Then
                Dim printAll As Integer
                If Me.RadioButtonALL.Checked Then
                    printAll = 1
                Else
                    printAll = 0
                End If
                '印刷対象数
                Dim printMax As Integer = 0
                For i As Integer = 0 To .RowCount - 1
                    If .Cells(i, 0).Value = 1 Or .Cells(i, 0).Value = True Then
                        printMax = printMax + 1
                    End If
                Next i

                ' Upper bounds resultCnt and printMax leave one spare slot and one spare column.
                ReDim Da(resultCnt, printMax)

                Dim cnt As Integer = 0

                ' Positions of the slot 4, 38 and 46 fields, passed to ReqHanteiPrt with every
                ' value.
                Dim assignListIdx6 As Integer = GetAssignListToIndex(assign, assign.DataA(4))
                Dim assignListIdx7 As Integer = GetAssignListToIndex(assign, assign.DataA(38))
                Dim assignListIdx8 As Integer = GetAssignListToIndex(assign, assign.DataA(46))

                For i As Integer = 0 To .RowCount - 1
                    If .Cells(i, 0).Value = 1 Or .Cells(i, 0).Value = True Then

                        Dim strData As String = .Cells(i, .ColumnCount - 3).Text
                        Dim strDa2() As String = strData.Split(","c)

                        ' time is a field cursor starting after the two leading fields and
                        ' advancing only for slots with nonzero DataA. With DataA(0)=5, DataA(1)=0
                        ' and DataA(2)=7, slot 0 reads field 2, slot 1 is skipped and slot 2 reads
                        ' field 3.
                        Dim time As Integer = 2
                        Dim strDa1() As String
                        Dim strData1 As String = strData
                        strDa1 = strData1.Split(","c)


                        For index = 0 To AssignList.Length - 1
                            If assign.DataA(index) <> 0 Then
                                ' An empty field leaves its cell as Nothing but still advances the
                                ' cursor.
                                If strDa1(time) <> "" Then
                                    Dim lngRslt As Integer = GetResultSignalNo(assign, time - 2)
                                    Dim lngIdx As Integer = GetResultDispIndex(assign.DataA(lngRslt), IndexTbl)
                                    Da(lngIdx, cnt) = strDa1(time).Replace(Chr(34), "")
                                    ' The three judgement slots are decoded to text behind a
                                    ' ReqHanteiPrt prefix computed with 0; numeric fields pass
                                    ' their parsed value, and other text passes 0.
                                    If index = 4 Then
                                        strHantei = ""
                                        Call GetHantei(Da(lngIdx, cnt), strHantei, resultReturn)
                                        Da(lngIdx, cnt) = ReqHanteiPrt(strDa2(assignListIdx6), index, strDa2(assignListIdx7), strDa2(assignListIdx8), 0#) & strHantei
                                    ElseIf index = 38 Then
                                        strHantei2 = ""
                                        Call GetHantei2(Da(lngIdx, cnt), strHantei2, resultReturn2)
                                        Da(lngIdx, cnt) = ReqHanteiPrt(strDa2(assignListIdx6), index, strDa2(assignListIdx7), strDa2(assignListIdx8), 0#) & strHantei2
                                    ElseIf index = 46 Then
                                        strHantei3 = ""
                                        Call GetHantei3(Da(lngIdx, cnt), strHantei3, resultReturn3)
                                        Da(lngIdx, cnt) = ReqHanteiPrt(strDa2(assignListIdx6), index, strDa2(assignListIdx7), strDa2(assignListIdx8), 0#) & strHantei3
                                        '2020/05/18 MOD START
                                    ElseIf IsNumeric(Da(lngIdx, cnt)) Then
                                        '2020/05/18 MOD END
                                        Da(lngIdx, cnt) = ReqHanteiPrt(strDa2(assignListIdx6), index, strDa2(assignListIdx7), strDa2(assignListIdx8), Double.Parse(Da(lngIdx, cnt))) & Da(lngIdx, cnt)
                                    Else
                                        Da(lngIdx, cnt) = ReqHanteiPrt(strDa2(assignListIdx6), index, strDa2(assignListIdx7), strDa2(assignListIdx8), 0#) & Da(lngIdx, cnt)
                                    End If
                                End If
                                time = time + 1
                            End If
                        Next index

                        ' cnt gives each checked row its own column, in grid order.
                        cnt = cnt + 1
                    End If
                Next i

                ' チャート画面印刷処理
                errResult = PrintDataOutGraph(Da, assign, GL_System.Project(PIdx), SIdx, newFnm, strDa, yID, printAll, AssignList, 0)
                If errResult = True Then
                    PrintOutMultiYoko(GetBRIRITECSystemPath("\Temp") + "\Print_TorqueCurveHistory.dat", 1.0F)
                Else
                    '印刷エラー
                    gMsgOut(31, "")
                End If
                ' The bitmap is deleted after printing, and also when no row is checked.
                eraseFile(newFnm)
            Else
                '印刷対象データなし
                gMsgOut(32, "")
                eraseFile(newFnm)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Ctrl with Left or Right drives the A cursor buttons and Alt the B buttons; adding Shift
    ''' picks the BB/FF buttons. Ctrl is tested before Alt.
    ''' </summary>
    Private Sub frmTorqueCurveHistory_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Left Then
            If e.Control = True Then
                If e.Shift = True Then
                    ButtonBB_A.PerformClick()
                Else
                    ButtonB_A.PerformClick()
                End If
            ElseIf e.Alt = True Then
                If e.Shift = True Then
                    ButtonBB_B.PerformClick()
                Else
                    ButtonB_B.PerformClick()
                End If
            End If
            ' Any Left or Right press is marked handled, even without a modifier.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Right Then
            If e.Control = True Then
                If e.Shift = True Then
                    ButtonFF_A.PerformClick()
                Else
                    ButtonF_A.PerformClick()
                End If
            ElseIf e.Alt = True Then
                If e.Shift = True Then
                    ButtonFF_B.PerformClick()
                Else
                    ButtonF_B.PerformClick()
                End If
            End If
            e.Handled = True
        End If
    End Sub
End Class
