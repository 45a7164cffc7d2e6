' Saves and reloads a statistics result as a CSV text file and shows the loaded values on the
' judge sheet, the trend result sheet and two charts. ButtonFW_Click writes fixed sections in a
' set order, and ButtonFR_Click reads them back by record number, so any change to the section
' layout must be made in both. After a load, InitSheetJudge and DispSheetJudge fill the judge
' sheet, and DispSheetResult sizes the result sheet to one column per trend record.
' FpSpreadResult_LeftChange then fills only the visible columns through
' FpSpreadResult_CellValueNeeded. The four scroll handlers move m_nScrollLeft and redraw the
' charts from it.
Imports System.IO
Imports System.Text
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports C1.Win.C1Chart

Partial Public Class frmStatisticsResultView
    Inherits System.Windows.Forms.Form

    'Add 2013.07.16
    Private Sub ButtonFW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFW.Click
        Dim dt As DateTime
        Dim strRight As String
        Dim nColCnt As Integer
        Dim nCnt As Integer
        Dim nDataCnt As Integer
        Dim strDateTime As String
        Dim strData As String

        'Add 2013.07.16
        If m_bLoad = False Then
            ' Saving needs the loaded state set at the end of ButtonFR_Click, so nothing is
            ' written before a result file has been read in.
            gMsgOut(38, "")
            Exit Sub
        End If

        Dim strIni As String
        Dim strDefault As String
        Dim strPath As String
        Dim strFileName As String

        ' The dialog starts in the folder of the last result file, with a trailing backslash added
        ' so the wildcard pattern joins onto it correctly.
        strPath = IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_STATISTICSRESULT)
        strRight = Microsoft.VisualBasic.Right(strPath, 1)
        If strRight <> "\" Then
            strPath = strPath & "\"
        End If
        strIni = strPath & "*INIT*.*"

        Dim ret As Integer
        ' The suggested name carries a timestamp, for example EH2_StaResult_ followed by
        ' year-month-day-hhmmss, so repeated saves do not suggest the same name.
        strFileName = "EH2_StaResult_" & Now.ToString("yyyy-MM-dd-HHmmss")
        ret = SaveFileNameSelect(Me, gCommonMsgData(37), strIni, strFileName)
        If ret <> DialogResult.OK Then
            Exit Sub
        End If

        ' After the dialog, strIni is used as the output path, and it is stored as the project's
        ' last result file before any writing starts.
        GL_System.Project(PIdx).iniFile.FILE_STATISTICSRESULT = strIni

        Dim oFile As StreamWriter
        Dim dtString As String
        Try
            ' Encoding.Default is the system code page, and LoadCsvFile reads with the same
            ' encoding. If the open fails, a message is shown and nothing has been written.
            oFile = New StreamWriter(strIni, False, System.Text.Encoding.Default)
        Catch oExcept As Exception
            gMsgOut(36, "")
            Exit Sub
        End Try

        ' Sections are written in a fixed order (marker line, version, then header line and data
        ' lines for each section). ButtonFR_Click finds the data only by record number, so a
        ' section must not gain or lose lines.
        Try
        'ファイルバージョン
        oFile.Write("EH2_StaResult_" & vbCrLf)
        ' Each version part is padded to two digits, so parts 1, 2 and 3 are written as 01.02.03.
        oFile.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) & vbCrLf)

        ' Each data line begins with an empty field, so on reading, field 0 is empty and the
        ' values start at field 1.
        oFile.Write(m_estrCsvHeader(0) & vbCrLf)
        strData = ""
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nTargetID)
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nTargetCH)
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nS_PRM_UNIT)
        oFile.Write(strData & vbCrLf)

        oFile.Write(m_estrCsvHeader(1) & vbCrLf)
        strData = ""
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nStatValid)
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nTrendValid)
        oFile.Write(strData & vbCrLf)

        oFile.Write(m_estrCsvHeader(2) & vbCrLf)
        ' The HI and LO labels fill field 0, and the eight judge values follow in fields 1 to 8,
        ' so each of these lines has 9 fields.
        strData = "HI"
        For nCnt = 0 To 7
            strData = strData & ","
            strData = strData + ConvertIntToString(m_enTrqJudgeDataH(nCnt))
        Next nCnt
        oFile.Write(strData & vbCrLf)

        strData = "LO"
        For nCnt = 0 To 7
            strData = strData & ","
            strData = strData + ConvertIntToString(m_enTrqJudgeDataL(nCnt))
        Next nCnt
        oFile.Write(strData & vbCrLf)

        oFile.Write(m_estrCsvHeader(3) & vbCrLf)
        strData = "HI"
        For nCnt = 0 To 7
            strData = strData & ","
            strData = strData + ConvertIntToString(m_enAngJudgeDataH(nCnt))
        Next nCnt
        oFile.Write(strData & vbCrLf)

        strData = "LO"
        For nCnt = 0 To 7
            strData = strData & ","
            strData = strData + ConvertIntToString(m_enAngJudgeDataL(nCnt))
        Next nCnt
        oFile.Write(strData & vbCrLf)

        oFile.Write(m_estrCsvHeader(4) & vbCrLf)
        strData = ""
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nStatSelect)
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nTrendMon)
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nSubGSize)
        strData = strData & ","
        strData = strData + ConvertIntToString(m_nSampleSize)
        oFile.Write(strData & vbCrLf)

        oFile.Write(m_estrCsvHeader(5) & vbCrLf)
        strData = ""
        ' Eleven statistic strings are written as shown on screen, so these lines have 12 fields
        ' with field 0 empty.
        For nCnt = 0 To 10
            strData = strData & ","
            ' All 11 elements must be set; a Nothing element throws here and ends the save.
            strData = strData + m_estrTrqStatData(nCnt).ToString
        Next nCnt
        oFile.Write(strData & vbCrLf)

        oFile.Write(m_estrCsvHeader(6) & vbCrLf)
        strData = ""
        For nCnt = 0 To 10
            strData = strData & ","
            strData = strData + m_estrAngStatData(nCnt).ToString
        Next nCnt
        oFile.Write(strData & vbCrLf)

        oFile.Write(m_estrCsvHeader(7) & vbCrLf)
        ' One line per trend record: sequence number from 1, date and time, then four values. For
        ' example record index 0 is written as 1,<date>,t1,a1,t2,a2.
        For nDataCnt = 0 To m_nTrendDataCount - 1
            strData = (nDataCnt + 1).ToString
            strData = strData & ","

            dt = m_eoStatTrend(nDataCnt).m_dtDateTime
            ' A record whose time equals m_dtErrDateTime gets an empty date field rather than a
            ' formatted one.
            If dt = m_dtErrDateTime Then
                dtString = ""
            Else
                dtString = dt.ToString("yyyy/MM/dd HH:mm:ss")
            End If
            strData = strData + dtString

            strData = strData & ","
            ' Data values 0 and 2 use the torque decimal places and values 1 and 3 use the angle
            ' places, the same mapping FpSpreadResult_CellValueNeeded uses for sheet rows 2 to 5.
            strData = strData + ConvertDoubleToString(m_eoStatTrend(nDataCnt).m_dblData(0), m_nTrqDP(0))
            strData = strData & ","
            strData = strData + ConvertDoubleToString(m_eoStatTrend(nDataCnt).m_dblData(1), m_nAngDP(0))
            strData = strData & ","
            strData = strData + ConvertDoubleToString(m_eoStatTrend(nDataCnt).m_dblData(2), m_nTrqDP(0))
            strData = strData & ","
            strData = strData + ConvertDoubleToString(m_eoStatTrend(nDataCnt).m_dblData(3), m_nAngDP(0))
            oFile.Write(strData & vbCrLf)
        Next nDataCnt

        Finally
            ' The Finally block closes the writer even when a write throws. The exception still
            ' leaves the method, so the line after this block runs only after a full write.
            oFile.Close()
        End Try
        ' The global start setting is copied from the project setting only after a successful
        ' save.
        GL_StartIni.FILE_STATISTICSRESULT = GL_System.Project(PIdx).iniFile.FILE_STATISTICSRESULT

    End Sub

    ''' <summary>
    ''' Only the first field of the first line is compared, trimmed, with Type. Any open failure
    ''' returns False, and only errors 53 and 57 show a message.
    ''' </summary>
    Public Function CsvFileCheck(ByVal FNm As String, ByVal Type As String) As Boolean

        Dim bFound As Boolean
        Dim blnRead As Boolean
        Dim strCurDir As String
        Dim strTemp As String
        Dim InFileStr As StreamReader
        Dim astr() As String

        blnRead = False

        Try
            ' If the reader cannot be opened the function exits with its default False, and for
            ' every other error code no message is shown.
            InFileStr = New StreamReader(FNm, System.Text.Encoding.Default)
        Catch ex As Exception
            If Err.Number = 53 Or Err.Number = 57 Then
                gMsgOut(60, "") 'ファイルが読み込み専用です。指定場所の設定を再確認してください。
            End If
            Exit Function
        End Try

        bFound = False
        ' Only the first line is read, and the reader is closed right after, so an empty file or
        ' an empty first line fails the check.
        strTemp = InFileStr.ReadLine()
        If strTemp IsNot Nothing AndAlso strTemp.Length > 0 Then
            astr = strTemp.Split(","c)
            If astr.GetLength(0) > 0 Then
                ' The type string must match the marker line ButtonFW_Click writes first, so files
                ' without that marker are rejected with a message.
                If astr(0).Trim = Type Then
                    blnRead = True
                End If
            End If
        End If
        InFileStr.Close()
        InFileStr = Nothing
        If blnRead = False Then
            gMsgOut(26, "")
        End If
        CsvFileCheck = blnRead

    End Function

    ''' <summary>
    ''' Loads a saved result file, overwrites the form's statistic fields and trend records from it,
    ''' then rebuilds the sheets and charts.
    ''' </summary>
    Private Sub ButtonFR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFR.Click

        Dim strFileName As String
        Dim ret As Integer

        Dim csvRecords As ArrayList
        Dim strCsvData() As String
        Dim nCnt As Integer
        Dim iCnt As Integer
        Dim nIdx As Integer
        Dim iRow As Integer
        Dim iField As Integer
        Dim iLastField As Integer
        Dim nMax As Integer

        Dim strFName As String = ""
        ' The open dialog starts from the last result file stored in the global start settings.
        ret = OpenFileNameSelect(Me, gCommonMsgData(37), strFName, GL_StartIni.FILE_STATISTICSRESULT)
        If ret <> DialogResult.OK Then
            Exit Sub
        End If
        strFileName = strFName

        ' Both stored paths are updated before the file is checked, so even a file rejected by
        ' CsvFileCheck becomes the remembered location.
        GL_System.Project(PIdx).iniFile.FILE_STATISTICSRESULT = strFileName
        GL_StartIni.FILE_STATISTICSRESULT = GL_System.Project(PIdx).iniFile.FILE_STATISTICSRESULT

        ' CsvFileCheck shows its own message on failure, so this handler only needs to exit.
        If CsvFileCheck(strFileName, "EH2_StaResult_") = False Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        csvRecords = New ArrayList
        ' All records are parsed into memory before any form field changes. If parsing fails, the
        ' loaded values stay as they were.
        If LoadCsvFile(strFileName, csvRecords) = False Then
            csvRecords.Clear()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The target ID, channel and unit are reset so a file without a valid record 4 leaves them
        ' as no-data rather than keeping values from earlier.
        m_nTargetID = INT_NODATA
        m_nTargetCH = INT_NODATA
        m_nS_PRM_UNIT = INT_NODATA

        InitStatParam()
        InitStatSamp()
        InitStatInfo()

        ' nIdx is the 1-based record number in the file, matching the layout ButtonFW_Click
        ' writes, for example record 4 holds ID, channel and unit. Records that are too short to
        ' hold every field are skipped, so their targets keep the values set above.
        For nCnt = 0 To csvRecords.Count() - 1
            nIdx = nCnt + 1

            strCsvData = CType(csvRecords.Item(nCnt), String())
            nMax = strCsvData.GetLength(0)

            ' SetDP and SetUnit run right after the unit is read, before any values are formatted
            ' with the decimal places they set.
            If nIdx = 4 And nMax >= 4 Then
                m_nTargetID = ConvertStringToInt(strCsvData(1))
                m_nTargetCH = ConvertStringToInt(strCsvData(2))
                m_nS_PRM_UNIT = ConvertStringToInt(strCsvData(3))
                SetDP()
                SetUnit()
            ElseIf nIdx = 6 And nMax >= 3 Then
                m_nStatValid = ConvertStringToInt(strCsvData(1))
                m_nTrendValid = ConvertStringToInt(strCsvData(2))
            ElseIf nIdx = 8 And nMax >= 9 Then
                For iCnt = 0 To 7
                    m_enTrqJudgeDataH(iCnt) = ConvertStringToInt(strCsvData(iCnt + 1))
                Next
            ElseIf nIdx = 9 And nMax >= 9 Then
                For iCnt = 0 To 7
                    m_enTrqJudgeDataL(iCnt) = ConvertStringToInt(strCsvData(iCnt + 1))
                Next
            ElseIf nIdx = 11 And nMax >= 9 Then
                For iCnt = 0 To 7
                    m_enAngJudgeDataH(iCnt) = ConvertStringToInt(strCsvData(iCnt + 1))
                Next
            ElseIf nIdx = 12 And nMax >= 9 Then
                For iCnt = 0 To 7
                    m_enAngJudgeDataL(iCnt) = ConvertStringToInt(strCsvData(iCnt + 1))
                Next
            ElseIf nIdx = 14 And nMax >= 5 Then
                m_nStatSelect = ConvertStringToInt(strCsvData(1))
                m_nTrendMon = ConvertStringToInt(strCsvData(2))
                m_nSubGSize = ConvertStringToInt(strCsvData(3))
                m_nSampleSize = ConvertStringToInt(strCsvData(4))
            ElseIf nIdx = 16 And nMax >= 12 Then
                For iCnt = 0 To 10
                    m_edblTrqStatData(iCnt) = ConvertStringToDouble(strCsvData(iCnt + 1))
                Next
            ElseIf nIdx = 18 And nMax >= 12 Then
                For iCnt = 0 To 10
                    m_edblAngStatData(iCnt) = ConvertStringToDouble(strCsvData(iCnt + 1))
                Next
            ElseIf nIdx >= 20 And nMax >= 6 Then
                ' Every record from 20 on is one trend record. Its sequence number in field 0 is
                ' ignored, and the date and four values come from fields 1 to 5.
                Dim nData As Integer

                nData = m_nTrendDataCount
                m_nTrendDataCount += 1
                ' The array grows by one element per record, keeping the earlier ones, and each
                ' new element is initialized before its fields are set.
                ReDim Preserve m_eoStatTrend(m_nTrendDataCount - 1)
                m_eoStatTrend(nData).Initialize()
                m_eoStatTrend(nData).m_dtDateTime = ConvertStringToDateTime(strCsvData(1))
                m_eoStatTrend(nData).m_dblData(0) = ConvertStringToDouble(strCsvData(2))
                m_eoStatTrend(nData).m_dblData(1) = ConvertStringToDouble(strCsvData(3))
                m_eoStatTrend(nData).m_dblData(2) = ConvertStringToDouble(strCsvData(4))
                m_eoStatTrend(nData).m_dblData(3) = ConvertStringToDouble(strCsvData(5))
            End If
        Next nCnt

        '計算した値表示
        ComboBoxID.Text = CStr(ConvertStringToInt(CStr(m_nTargetID)))
        ComboBoxCH.Text = CStr(ConvertStringToInt(CStr(m_nTargetCH)))

        ' Scrolling restarts at the first trend column, and the judge sheet is cleared before the
        ' new values are formatted and shown.
        m_nScrollLeft = 0
        Call InitSheetJudge()
        Call InitSheetResult()
        MakeDispJugeData()
        MakeDispStatData()
        MakeDispStatUnit()
        Call DispSheetJudge()
        Call DispSheetResult()

        ' Both charts are rebuilt for the current data type after the sheets, using the reset
        ' scroll position.
        InitChart(0, m_nDataSelectType)           'Add 2013.07.04
        InitChart(1, m_nDataSelectType)           'Add 2013.07.04
        SetChartData(0, m_nDataSelectType)        'Add 2013.07.04
        SetChartData(1, m_nDataSelectType)        'Add 2013.07.04

        Cursor.Current = Cursors.Default

        ' Set only after a full load, which is what allows ButtonFW_Click to save.
        m_bLoad = True

    End Sub

    ''' <summary>
    ''' Parses the file with TextFieldParser as comma separated fields, allowing quoted fields and
    ''' trimming spaces, and adds one string array per record to csvRecords. On any error it closes
    ''' the parser, shows the exception message and returns False.
    ''' </summary>
    Private Function LoadCsvFile(ByVal strFileName As String, ByRef csvRecords As ArrayList) As Boolean

        Dim sr As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Dim strMessage As String = ""
        Dim strArray As String()

        Try

            sr = New Microsoft.VisualBasic.FileIO.TextFieldParser(strFileName, System.Text.Encoding.Default)
            sr.SetDelimiters(New String() {","})
            sr.HasFieldsEnclosedInQuotes = True
            sr.TrimWhiteSpace = True

            While Not sr.EndOfData

                'フィールドを読み込む
                strArray = sr.ReadFields()

                'ArrayListに追加する
                csvRecords.Add(strArray)
            End While

            'Closeする
            sr.Close()
            sr = Nothing

            Return True

        Catch ex As Exception
            ' The parser is closed here as well, so a failed read does not leave the file open.
            If IsNothing(sr) = False Then
                sr.Close()
                sr = Nothing
            End If
            strMessage = ex.Message
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Moves the view back 50 trend columns, never below column 0, then redraws both charts for the
    ''' new position. With no trend data it does nothing.
    ''' </summary>
    Private Sub ButtonBB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBB.Click

        If m_nTrendDataCount < 1 Then Exit Sub

        ' For example, from column 30 the result is -20, which is raised to 0.
        m_nScrollLeft = m_nScrollLeft - 50
        If m_nScrollLeft < 0 Then
            m_nScrollLeft = 0
        End If

        With FpSpread_Result
            .FpSpread.SetViewportLeftColumn(0, m_nScrollLeft)
        End With

        'm_nScrollLeftに合わせてグラフを表示する
        InitChart(0, m_nDataSelectType)           'Add 2013.07.04
        InitChart(1, m_nDataSelectType)           'Add 2013.07.04
        SetChartData(0, m_nDataSelectType)        'Add 2013.07.04
        SetChartData(1, m_nDataSelectType)        'Add 2013.07.04

    End Sub

    ''' <summary>
    ''' Same as the 50-column step but moves back by 10 columns.
    ''' </summary>
    Private Sub ButtonB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonB.Click

        If m_nTrendDataCount < 1 Then Exit Sub

        m_nScrollLeft = m_nScrollLeft - 10
        If m_nScrollLeft < 0 Then
            m_nScrollLeft = 0
        End If

        With FpSpread_Result
            .FpSpread.SetViewportLeftColumn(0, m_nScrollLeft)
        End With

        'm_nScrollLeftに合わせてグラフを表示する
        InitChart(0, m_nDataSelectType)           'Add 2013.07.04
        InitChart(1, m_nDataSelectType)           'Add 2013.07.04
        SetChartData(0, m_nDataSelectType)        'Add 2013.07.04
        SetChartData(1, m_nDataSelectType)        'Add 2013.07.04

    End Sub

    ''' <summary>
    ''' Moves forward 10 columns. The upper limit is the last trend column, so with 25 records and a
    ''' start at 20 the position becomes 24 rather than 30.
    ''' </summary>
    Private Sub ButtonF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonF.Click

        If m_nTrendDataCount < 1 Then Exit Sub

        m_nScrollLeft = m_nScrollLeft + 10
        If m_nScrollLeft > m_nTrendDataCount - 1 Then
            m_nScrollLeft = m_nTrendDataCount - 1
        End If

        With FpSpread_Result
            .FpSpread.SetViewportLeftColumn(0, m_nScrollLeft)
        End With

        'm_nScrollLeftに合わせてグラフを表示する
        InitChart(0, m_nDataSelectType)           'Add 2013.07.04
        InitChart(1, m_nDataSelectType)           'Add 2013.07.04
        SetChartData(0, m_nDataSelectType)        'Add 2013.07.04
        SetChartData(1, m_nDataSelectType)        'Add 2013.07.04

    End Sub

    ''' <summary>
    ''' Moves forward 50 columns with the same upper limit as the 10-column step.
    ''' </summary>
    Private Sub ButtonFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFF.Click

        If m_nTrendDataCount < 1 Then Exit Sub

        m_nScrollLeft = m_nScrollLeft + 50
        If m_nScrollLeft > m_nTrendDataCount - 1 Then
            m_nScrollLeft = m_nTrendDataCount - 1
        End If

        With FpSpread_Result
            .FpSpread.SetViewportLeftColumn(0, m_nScrollLeft)
        End With

        'm_nScrollLeftに合わせてグラフを表示する
        InitChart(0, m_nDataSelectType)           'Add 2013.07.04
        InitChart(1, m_nDataSelectType)           'Add 2013.07.04
        SetChartData(0, m_nDataSelectType)        'Add 2013.07.04
        SetChartData(1, m_nDataSelectType)        'Add 2013.07.04

    End Sub

    ''' <summary>
    ''' Fills the visible result columns when the left edge of the viewport changes, then rebuilds
    ''' the charts. DispSheetResult also calls it directly with a new left of 0.
    ''' </summary>
    Private Sub FpSpreadResult_LeftChange(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeftChangeEventArgs) Handles FpSpreadResult.LeftChange

        Dim nBaseCol As Integer
        Dim row As Integer
        Dim col As Integer
        Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        m_nScrollLeft = e.NewLeft
        ' The right-most visible column of the raised viewport marks the end of the range to fill,
        ' so only columns on screen are written.
        nBaseCol = CType(sender, FarPoint.Win.Spread.FpSpread).GetViewportRightColumn(e.ColumnViewportIndex)

        With FpSpread_Result
            dataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            .FpSpread.SuspendLayout()
            For row = 0 To .RowCount - 1
                For col = m_nScrollLeft To nBaseCol
                    ' This stops the fill at the last sheet column, since the viewport can reach
                    ' past the trend data.
                    If col >= .ColumnCount Then
                        Exit For
                    End If
                    ' Values are set on the data model directly, one cell at a time, from the
                    ' trend records.
                    dataModel.SetValue(row, col, FpSpreadResult_CellValueNeeded(row, col))
                Next col
            Next
            .FpSpread.ResumeLayout(True)
        End With

        InitChart(0, m_nDataSelectType)           'Add 2013.07.04
        InitChart(1, m_nDataSelectType)           'Add 2013.07.04
        ' The charts are always reset, but data is drawn into them only while blnDataEnabled is
        ' True.
        If blnDataEnabled = True Then
            SetChartData(0, m_nDataSelectType)        'Add 2013.07.04
            SetChartData(1, m_nDataSelectType)        'Add 2013.07.04
        End If
    End Sub

    ''' <summary>
    ''' Clears the value column of the judge sheet and writes its section labels and unit text
    ''' before DispSheetJudge fills it.
    ''' </summary>
    Private Sub InitSheetJudge()

        Dim col As Integer
        Dim row As Integer
        Dim nRow As Integer
        Dim sheetView As FarPoint.Win.Spread.SheetView
        Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim styleInfo As FarPoint.Win.Spread.StyleInfo

        sheetView = FpSpread_Judge
        dataModel = CType(sheetView.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        styleModel = CType(sheetView.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
        sheetView.FpSpread.SuspendLayout()

        col = 0
        ' Column 0 holds the three section titles at rows 0, 23 and 28, which is why the clearing
        ' loops below skip those rows.
        dataModel.SetValue(0, col, m_strSheetJudge(2))
        dataModel.SetValue(23, col, m_strSheetJudge(1))
        dataModel.SetValue(28, col, m_strSheetJudge(0))

        ' Column 2 is the value column. Its cells are emptied and given a white background, which
        ' removes judge colors left from an earlier display.
        col = 2
        nRow = 1
        Do While nRow <= 22
            dataModel.SetValue(nRow, col, "")
            styleInfo = styleModel.GetCompositeInfo(nRow, col, 0, Nothing)
            styleInfo.BackColor = Color.White
            styleModel.SetDirectInfo(nRow, col, styleInfo)
            nRow += 1
        Loop
        nRow = 24
        Do While nRow <= 27
            dataModel.SetValue(nRow, col, "")
            styleInfo = styleModel.GetCompositeInfo(nRow, col, 0, Nothing)
            styleInfo.BackColor = Color.White
            styleModel.SetDirectInfo(nRow, col, styleInfo)
            nRow += 1
        Loop
        nRow = 29
        Do While nRow <= 44
            dataModel.SetValue(nRow, col, "")
            styleInfo = styleModel.GetCompositeInfo(nRow, col, 0, Nothing)
            styleInfo.BackColor = Color.White
            styleModel.SetDirectInfo(nRow, col, styleInfo)
            nRow += 1
        Loop

        ' The torque units are written from row 1 and the angle units from row 12, into column 3
        ' next to the values.
        For row = 0 To 11
            nRow = row + 1
            dataModel.SetValue(nRow, col, "")
            dataModel.SetValue(nRow, col + 1, m_estrTrqStatUnit(row))
        Next row

        For row = 0 To 11
            nRow = row + 12
            dataModel.SetValue(nRow, col, "")
            dataModel.SetValue(nRow, col + 1, m_estrAngStatUnit(row))
        Next row

        sheetView.FpSpread.ResumeLayout(True)
        sheetView = Nothing

    End Sub

    ''' <summary>
    ''' Writes the statistic values, settings and judge results into the judge sheet and colors each
    ''' judge cell by its state.
    ''' </summary>
    Private Sub DispSheetJudge()

        Dim col As Integer
        Dim row As Integer
        Dim nRow As Integer
        Dim nColor As Integer
        Dim sheetView As FarPoint.Win.Spread.SheetView
        Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim styleInfo As FarPoint.Win.Spread.StyleInfo

        sheetView = FpSpread_Judge
        dataModel = CType(sheetView.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        styleModel = CType(sheetView.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
        sheetView.FpSpread.SuspendLayout()

        ' Eleven torque statistics go to rows 1 to 11 and eleven angle statistics to rows 12 to
        ' 22, each with its unit in column 3.
        col = 2
        For row = 0 To 10
            nRow = row + 1
            dataModel.SetValue(nRow, col, m_estrTrqStatData(row))
            dataModel.SetValue(nRow, col + 1, m_estrTrqStatUnit(row))
        Next row

        For row = 0 To 10
            nRow = row + 12
            dataModel.SetValue(nRow, col, m_estrAngStatData(row))
            dataModel.SetValue(nRow, col + 1, m_estrAngStatUnit(row))
        Next row

        ' Rows 24 to 27 show the statistic selection, trend setting, subgroup size and sample
        ' size.
        dataModel.SetValue(24, col, m_strStatSelect)
        dataModel.SetValue(25, col, m_strTrendMon)
        dataModel.SetValue(26, col, ConvertIntToString(m_nSubGSize))                              'Mod 2013.05.23
        dataModel.SetValue(27, col, ConvertIntToString(m_nSampleSize))                            'Mod 2013.05.23

        ' Torque judge results take rows 29 to 36 and angle results rows 37 to 44, one row for
        ' each of the eight judge items.
        For row = 0 To 7
            nRow = row + 29
            dataModel.SetValue(nRow, col, m_estrTrqJudgeData(row))
            nColor = &HFFFFFFFF
            styleInfo = styleModel.GetCompositeInfo(nRow, col, 0, Nothing)
            ' State 0 is black on white, 2 white on red, 3 white on blue, and any other value
            ' falls back to black on white.
            Select Case m_enTrqJudgeStat(row)
                Case 0
                    styleInfo.ForeColor = Color.Black
                    styleInfo.BackColor = Color.White

                Case 1
                    styleInfo.ForeColor = Color.Black
                    ' For state 1, item index 2 gets a light coral background and the other items
                    ' get yellow.
                    If row = 2 Then
                        styleInfo.BackColor = Color.LightCoral
                    Else
                        styleInfo.BackColor = Color.Yellow          'Modify 2013.05.23
                    End If
                Case 2
                    styleInfo.ForeColor = Color.White
                    styleInfo.BackColor = Color.Red
                Case 3
                    styleInfo.ForeColor = Color.White
                    styleInfo.BackColor = Color.Blue
                Case Else
                    styleInfo.ForeColor = Color.Black
                    styleInfo.BackColor = Color.White
            End Select
            styleModel.SetDirectInfo(nRow, col, styleInfo)
        Next row

        For row = 0 To 7
            nRow = row + 37
            dataModel.SetValue(nRow, col, m_estrAngJudgeData(row))
            styleInfo = styleModel.GetCompositeInfo(nRow, col, 0, Nothing)
            Select Case m_enAngJudgeStat(row)
                Case 0
                    styleInfo.ForeColor = Color.Black
                    styleInfo.BackColor = Color.White
                Case 1
                    styleInfo.ForeColor = Color.Black
                    If row = 2 Then
                        styleInfo.BackColor = Color.LightCoral
                    Else
                        styleInfo.BackColor = Color.Yellow          'Modify 2013.05.23
                    End If
                Case 2
                    styleInfo.ForeColor = Color.White
                    styleInfo.BackColor = Color.Red
                Case 3
                    styleInfo.ForeColor = Color.White
                    styleInfo.BackColor = Color.Blue
                Case Else
                    styleInfo.ForeColor = Color.Black
                    styleInfo.BackColor = Color.White
            End Select
            styleModel.SetDirectInfo(nRow, col, styleInfo)
        Next row

        sheetView.FpSpread.ResumeLayout(True)
        sheetView = Nothing

    End Sub

    ''' <summary>
    ''' Resets the result sheet to six rows and no columns, unbound from any data source, with fixed
    ''' alignment per row.
    ''' </summary>
    Private Sub InitSheetResult()

        Dim sheetView As FarPoint.Win.Spread.SheetView
        Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel

        sheetView = FpSpread_Result
        dataModel = CType(sheetView.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        styleModel = CType(sheetView.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)

        sheetView.FpSpread.SuspendLayout()
        sheetView.DataSource = Nothing
        sheetView.DataMember = ""
        sheetView.FpSpread.ScrollBarMaxAlign = True
        sheetView.RowCount = 6
        sheetView.ColumnCount = 0
        If sheetView.ColumnCount > 0 And sheetView.RowCount > 0 Then
            sheetView.ClearRange(0, 0, sheetView.RowCount, sheetView.ColumnCount, False)
        End If

        sheetView.FpSpread.BackColor = Color.White

        ' Rows 0 and 1 hold date and time and are centered. Rows 2 to 5 hold numbers and are right
        ' aligned.
        sheetView.Rows(0).HorizontalAlignment = CellHorizontalAlignment.Center
        sheetView.Rows(1).HorizontalAlignment = CellHorizontalAlignment.Center
        sheetView.Rows(2).HorizontalAlignment = CellHorizontalAlignment.Right
        sheetView.Rows(3).HorizontalAlignment = CellHorizontalAlignment.Right
        sheetView.Rows(4).HorizontalAlignment = CellHorizontalAlignment.Right
        sheetView.Rows(5).HorizontalAlignment = CellHorizontalAlignment.Right

        sheetView.FpSpread.ResumeLayout(True)
        sheetView = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds the result sheet with one column per trend record, then fills the columns from the
    ''' left edge.
    ''' </summary>
    Private Sub DispSheetResult()

        Call InitSheetResult()

        With FpSpread_Result
            .FpSpread.SuspendLayout()
            ' Column count equals the trend record count, which keeps every column index passed to
            ' FpSpreadResult_CellValueNeeded inside m_eoStatTrend.
            .ColumnCount = m_nTrendDataCount
            If .ColumnCount > 0 And .RowCount > 0 Then
                .ClearRange(0, 0, .RowCount, .ColumnCount, False)
            End If
            ' Calling the change handler with a new left of 0 fills the first visible columns and
            ' rebuilds the charts without a real scroll event.
            FpSpreadResult_LeftChange(FpSpreadResult, New LeftChangeEventArgs(Nothing, 0, 0, 0))
            .FpSpread.ResumeLayout(True)
        End With

    End Sub

    ''' <summary>
    ''' Returns the display text for one result cell: the column is the trend record index and the
    ''' row selects the field.
    ''' </summary>
    Private Function FpSpreadResult_CellValueNeeded(ByVal row As Integer, ByVal col As Integer) As Object
        Dim iCol As Integer
        Dim iRow As Integer
        Dim v As Object
        Dim dt As DateTime

        iCol = col
        iRow = row
        v = ""

        ' With no trend records every cell is empty, and m_eoStatTrend is not touched.
        If m_nTrendDataCount < 1 Then
            v = ""
            Return v
        End If

        ' Rows 0 and 1 split the record time into a two-digit-year date and a 24-hour time. Both
        ' are empty when the time equals m_dtErrDateTime, and rows above 5 return an empty string.
        Select Case iRow
            Case 0
                dt = m_eoStatTrend(iCol).m_dtDateTime
                If dt = m_dtErrDateTime Then
                    v = ""
                Else
                    v = dt.ToString("yy/MM/dd")
                End If
            Case 1
                dt = m_eoStatTrend(iCol).m_dtDateTime
                If dt = m_dtErrDateTime Then
                    v = ""
                Else
                    v = dt.ToString("HH:mm:ss")
                End If
            Case 2
                ' Rows 2 and 4 use the torque decimal places and rows 3 and 5 the angle places,
                ' the same mapping the save uses.
                v = ConvertDoubleToString(m_eoStatTrend(iCol).m_dblData(0), m_nTrqDP(0))
            Case 3
                v = ConvertDoubleToString(m_eoStatTrend(iCol).m_dblData(1), m_nAngDP(0))
            Case 4
                v = ConvertDoubleToString(m_eoStatTrend(iCol).m_dblData(2), m_nTrqDP(0))
            Case 5
                v = ConvertDoubleToString(m_eoStatTrend(iCol).m_dblData(3), m_nAngDP(0))
        End Select

        Return v
    End Function

End Class
