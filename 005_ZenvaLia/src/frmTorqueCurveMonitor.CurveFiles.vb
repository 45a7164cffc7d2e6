' Loads a saved torque-curve result file into the result sheet and the curve charts, writes a
' sheet row back out in the same layout, and filters rows against the ID, JOB and CH selectors.
' The reader and the writer share one line order: a header line, a version line, a unit line, an
' assign list and an index list that both start with two empty fields, a title line, the judgement
' data line, a text line, a point count, and then one "x,y1,y2,y3" line per point. Reading stores
' the assign layout in SheetAssign and the unit in cUnit, and the writer later takes the layout
' and unit from those fields. The last six sheet columns hold each row's bookkeeping: the chart
' line index (-1 when the row has no curve), the value of assign item 2, the raw data line, the
' text line, the point count and a flag.
Imports FarPoint.Win
Imports System.IO
Imports C1.Win.C1Chart

Partial Public Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads one curve file into a single sheet row and, when the file has points, into one chart
    ''' line. An nIndex of 0 also rebuilds the assign list, resets the charts and clears every sheet
    ''' row first. Returns True on success and False if the file cannot be opened or any later step
    ''' throws.
    ''' </summary>
    Private Function fileReadCurveData(ByVal fileName As String, ByVal nIndex As Integer) As Boolean
        Dim errFlag As Integer = -1
        Dim SR As StreamReader = Nothing
        Dim sLine As String, ioErr As Integer, LineNo As Integer

        Dim vers As String

        Dim xx() As Double = New Double(0) {}
        Dim ya() As Double = New Double(0) {}
        Dim yb() As Double = New Double(0) {}
        Dim yc() As Double = New Double(0) {}

        Dim work() As String
        Dim checkLine As String

        Dim sAssign As STR_RESULTASSIGN = New STR_RESULTASSIGN()
        ' Reset before parsing so that fileWriteCurveData uses the layout found in this file.
        selectResultAssign = enSelectResultAssign.None

        ioErr = 0

        ' If the open fails, ioErr stays 1, nothing else runs and the function returns False.
        Try
            SR = New StreamReader(fileName, System.Text.Encoding.Default)
        Catch e As Exception
            ioErr = 1
        End Try

        If ioErr = 0 Then
            Dim layoutSuspended As Boolean = False
            Try
            Dim readLine As String
            Dim assignCnt As Integer
            Dim i, j, k, n As Integer
            Dim spindleID As Integer
            Dim writeSheetLine As Integer
            Dim writeColumn As Integer

            'フォーマットVer表示
            readLine = SR.ReadLine
            ' The version is kept in Ver because DeleteHanteiPart and AssignDataMake also read it.
            Ver = SR.ReadLine
            'フォーマットVer表示
            If CDbl(Ver.Substring(0, 5)) <= 2.01 Then
                gMsgOut(CommonMsgID.FORMAT_SECOND_PRE, "")
                SR.Close()
                SR = Nothing

                Exit Function
            End If

            'Unit
            Dim fUnit As Integer = Val(SR.ReadLine)

            'アサイン項目書き込み
            readLine = SR.ReadLine()
            ' Two leading empty fields come before the assign numbers, so the item count is the
            ' field count minus 2.
            work = readLine.Split(",")
            ' assignCnt is still 0 at this point, so this branch runs for any line that has assign
            ' items.
            If work.Length - 2 <> assignCnt Then
                '本来標準アサイン４８かと思いきや、アサイン６４だった場合的予備ルーチン
                If work.Length - 2 = 48 Then
                    assignCnt = 48
                    selectResultAssign = enSelectResultAssign.Standard
                ElseIf work.Length - 2 = 64 Then
                    assignCnt = 64
                    selectResultAssign = enSelectResultAssign.InspectionTrq
                Else
                    assignCnt = 48
                    selectResultAssign = enSelectResultAssign.Standard
                End If
            End If
            sAssign.Init(GL_System.Project(PIdx), 2, selectResultAssign)
            For k = 0 To assignCnt - 1
                ' The k + 2 offset skips the two leading empty fields.
                sAssign.DataA(k) = work(k + 2)
            Next k

            'インデックス書き込み
            readLine = SR.ReadLine()
            ' The index line is optional. Without it, the indexes come from the current spindle's
            ' assign, and the line already read is the title line, so no extra line is skipped
            ' below.
            Dim hasIndex As Boolean = CheckIndexData(readLine)
            If hasIndex Then
                work = readLine.Split(",")
                For k = 0 To assignCnt - 1
                    sAssign.IndexA(k) = work(k + 2)
                Next k
            Else
                For k = 0 To assignCnt - 1
                    sAssign.IndexA(k) = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign.IndexA(k)
                Next k
            End If
            ' Layout stays suspended until the row is written, and the Catch block resumes it if
            ' anything fails in between.
            FpSpreadResult.SuspendLayout()
            layoutSuspended = True
            If nIndex = 0 Then
                Call assignListMakeCurve(sAssign)
            End If

            ' When an index line was present, the next line is the title line, and it is skipped.
            If hasIndex Then
                readLine = SR.ReadLine
            End If

            DataType = enWorkingFormat.FINISHED_DATA

            ' Clears the selection and pointer state left over from an earlier load.
            lineIdxPointer(0) = 0
            sheetIdxPointer(0) = 0
            selectLineIdx = -1
            svSelectLineIdx = -1
            selectLineID = -1
            svSelectLineID = -1
            selectLinePosA(0) = 0
            selectLinePosB(0) = 0
            selectLinePosA(1) = 0
            selectLinePosB(1) = 0
            selectLinePosA(2) = 0
            selectLinePosB(2) = 0
            selectLinePosA(3) = 0
            selectLinePosB(3) = 0
            sheetSelectAtivePos = -1
            ' Only the first file of a load clears the sheet. Each row gets column 0 set to 1,
            ' column 1 set to 0, empty cells with a white background, the flag column set to 1, a
            ' chart line index of -1 (no curve), and the row's curve colour in its first two
            ' cells.
            If nIndex = 0 Then
                Call chartInit()
                With FpSpread_SheetResult
                    Dim myModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data

                    For j = 0 To .RowCount - 1
                        myModel.SetValue(j, 0, 1)
                        myModel.SetValue(j, 1, 0)
                        For i = 2 To .ColumnCount - 1
                            myModel.SetValue(j, i, "")
                            .Cells(j, i).BackColor = Color.White
                        Next i
                        myModel.SetValue(j, .ColumnCount - 6, 1)

                        myModel.SetValue(j, .ColumnCount - 1, -1)
                        .Cells(j, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(j))
                        .Cells(j, 1).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(j))
                    Next j
                End With
            End If

            writeSheetLine = 0

            '標準トルク判定条件
            readLine = SR.ReadLine
            ' An empty judgement line is passed on to AssignDataMake unchanged.
            If readLine <> "" Then
                readLine = DeleteHanteiPart(GL_System.Project(PIdx), readLine, Ver, selectResultAssign)
            End If

            'パラメータ書き込み
            checkLine = AssignDataMake(sAssign, readLine, Ver)

            ' work holds the fields of the rebuilt data line, and its indexes include the two
            ' leading fields, as GetAssignListToIndex returns them.
            work = checkLine.Split(",")

            'プラス方向用判定条件
            Dim rString As String = SR.ReadLine
            ' rCount is the number of point lines that follow, and a non-numeric value gives 0.
            Dim rCount As Integer = Val(SR.ReadLine)

            Dim x1 As String = ""
            Dim y1 As String = ""
            Dim y2 As String = ""
            Dim y3 As String = ""

            ' Joins each column of the point lines into a comma list. For example, the lines
            ' "1.0,2,3,4" and "1.5,5,6,7" give x1 "1.0,1.5" and y1 "2,5". With rCount 0 all four
            ' strings stay empty.
            For k = 0 To rCount - 1

                readLine = SR.ReadLine
                Dim p() As String = readLine.Split(",")
                If k <> rCount - 1 Then
                    x1 = x1 & p(0) & ","
                    y1 = y1 & p(1) & ","
                    y2 = y2 & p(2) & ","
                    y3 = y3 & p(3) & ","
                Else
                    x1 = x1 & p(0)
                    y1 = y1 & p(1)
                    y2 = y2 & p(2)
                    y3 = y3 & p(3)
                End If


            Next

            Dim dispPoint As Integer
            Dim aIdx() As Integer = New Integer(assignCnt - 1) {}

            GetResultIndex(sAssign, aIdx)

            '機番の取得
            spindleID = work(GetAssignListToIndex(sAssign, sAssign.DataA(0))).Replace("""", "")

            dispPoint = GetSpindleIDToIdx(GL_System.Project(PIdx), spindleID)

            With FpSpread_SheetResult
                ' Picks the target row. A spindle that maps to a row inside the sheet is written
                ' to that row. An unknown spindle, or one whose index is past the last row, goes
                ' to row 0, which is recoloured with the spindle's curve colour (colour 0 when the
                ' spindle number is 0 or less).
                If dispPoint < 0 Then
                    writeSheetLine = 0
                    '対象スピンドルのデータ無
                    If spindleID - 1 < 0 Then
                        .Cells(writeSheetLine, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(0))
                        .Cells(writeSheetLine, 1).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(0))
                    Else
                        .Cells(writeSheetLine, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(spindleID - 1))
                        .Cells(writeSheetLine, 1).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(spindleID - 1))
                    End If
                Else
                    If dispPoint >= .RowCount Then
                        writeSheetLine = 0
                        '追加するスピンドル
                        .Cells(writeSheetLine, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(dispPoint))
                        .Cells(writeSheetLine, 1).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(dispPoint))
                    Else
                        writeSheetLine = dispPoint
                    End If

                End If
            End With


            '対象行データ書き込み
            Dim line() As String

            ' Each field of the judgement string marks one data field, and its character chooses
            ' the cell colour. Anything not listed below becomes light gray.
            line = AssignDataJudgeMake(GL_System.Project(PIdx), sAssign, checkLine, selectResultAssign, 0, 0).Split(",")
            ' The array has one more slot than line has fields because of how VB sizes arrays, and
            ' backColor(j - 2) lines each up with work(j).
            Dim backColor(line.GetLength(0)) As Color
            For i = 0 To line.GetLength(0) - 1
                If line(i) = "" Then
                    backColor(i) = gGridColor(0)
                ElseIf line(i) = " " Then
                    backColor(i) = gGridColor(1)
                ElseIf line(i) = "O" Then
                    backColor(i) = gGridColor(2)
                ElseIf line(i) = "H" Then
                    backColor(i) = gGridColor(5)
                ElseIf line(i) = "L" Then
                    backColor(i) = gGridColor(4)
                ElseIf line(i) = "N" Then
                    backColor(i) = gGridColor(3)
                ElseIf line(i) = "1" Then
                    backColor(i) = gGridColor(6)
                ElseIf line(i) = "n" Then
                    backColor(i) = gGridColor(7)
                ElseIf line(i) = "E" Then
                    backColor(i) = gGridColor(9)
                ElseIf line(i) = "P" Then
                    backColor(i) = gGridColor(10)
                Else
                    backColor(i) = Color.LightGray
                End If
            Next
            ' These are the work positions of assign items 4, 38 and 46. Their values are shown as
            ' judgement text, not as raw values.
            Dim T_TRQcol As Integer = GetAssignListToIndex(sAssign, sAssign.DataA(4))
            Dim H_TRQcol As Integer = GetAssignListToIndex(sAssign, sAssign.DataA(38))
            Dim A_TRQcol As Integer = GetAssignListToIndex(sAssign, sAssign.DataA(46))
            With FpSpread_SheetResult

                Dim myModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
                For j = 2 To UBound(work)
                    ' nIndex is ByVal and has already been checked, so reusing it here does not
                    ' change the clearing steps above or the caller's value.
                    nIndex = GetResultSignalNo(sAssign, j - 2)
                    ' The display column is the item's result index plus 2, because columns 0 and
                    ' 1 are the flag and colour columns.
                    dispPoint = GetResultDispIndex(sAssign.DataA(nIndex), aIdx) + 2
                    If j = T_TRQcol Then
                        Dim hantei As String = ""
                        Dim judgVal As UInteger = 0
                        GetHantei(work(j).Replace("""", ""), hantei, judgVal)
                        myModel.SetValue(writeSheetLine, dispPoint, hantei)
                        ' For items 4 and 38 the cell turns to the NG colour when the text is
                        ' "NG". For item 46 it turns NG when the numeric judgement is nonzero.
                        If hantei = "NG" Then
                            backColor(j - 2) = gGridColor(8)
                        End If

                    ElseIf j = H_TRQcol Then
                        Dim Hantei2 As String = ""
                        Dim judgVal2 As UInteger = 0
                        GetHantei2(work(j).Replace("""", ""), Hantei2, judgVal2)
                        myModel.SetValue(writeSheetLine, dispPoint, Hantei2)
                        If Hantei2 = "NG" Then
                            backColor(j - 2) = gGridColor(8)
                        End If
                    ElseIf j = A_TRQcol Then
                        Dim Hantei3 As String = ""
                        Dim judgVal3 As UInteger = 0
                        GetHantei3(work(j).Replace("""", ""), Hantei3, judgVal3)
                        myModel.SetValue(writeSheetLine, dispPoint, Hantei3)
                        If judgVal3 <> 0 Then
                            backColor(j - 2) = gGridColor(8)
                        End If
                    Else
                        myModel.SetValue(writeSheetLine, dispPoint, work(j).Replace("""", ""))
                    End If
                    .Cells(writeSheetLine, dispPoint).BackColor = backColor(j - 2)
                Next j

                myModel.SetValue(writeSheetLine, .ColumnCount - 2, work(GetAssignListToIndex(sAssign, sAssign.DataA(2))).Replace("""", ""))
                myModel.SetValue(writeSheetLine, .ColumnCount - 3, checkLine)
                ' Only a file that has points gets a chart line. The free line index goes to the
                ' last column, so ButtonFW_Click and fileWriteCurveData can find the curve, and
                ' the text and count columns are filled so that sheetSelectDataCheck and the
                ' writer treat the row as saved data.
                If rCount <> 0 Then
                    myModel.SetValue(writeSheetLine, 0, 1)
                    myModel.SetValue(writeSheetLine, .ColumnCount - 6, 1)
                    lineIdxPointer(0) = getNODataLineIdx()
                    TextToDouble(x1, xx)
                    TextToDouble(y1, ya)
                    TextToDouble(y2, yb)
                    TextToDouble(y3, yc)
                    For i = 0 To UBound(xx)
                        xx(i) = xx(i)
                    Next i

                    For i = 0 To UBound(yb)
                        yb(i) = yb(i)
                    Next

                    For i = 0 To UBound(ya)
                        ya(i) = ya(i)
                    Next

                    For i = 0 To UBound(yc)
                        yc(i) = yc(i)
                    Next

                    dispChartDataSet(lineIdxPointer(0), xx, ya, yb, yc, spindleID, writeSheetLine)
                    ' The point count stored is the length of the converted x array.
                    myModel.SetValue(writeSheetLine, .ColumnCount - 5, UBound(xx) + 1)
                    myModel.SetValue(writeSheetLine, .ColumnCount - 4, rString)
                    myModel.SetValue(writeSheetLine, .ColumnCount - 1, lineIdxPointer(0))
                End If
                writeSheetLine = writeSheetLine + 1
                ' These values are stored last, so fileWriteCurveData uses the layout and unit of
                ' the most recently read file.
                SheetAssign = sAssign
                cUnit = fUnit
            End With

            FpSpreadResult.ResumeLayout(True)
            SR.Close()
            SR = Nothing
            Catch ex As Exception
                ' Any failure after the open restores the layout if it was suspended, closes the
                ' reader and makes the result False.
                If layoutSuspended Then FpSpreadResult.ResumeLayout(True)
                If SR IsNot Nothing Then SR.Close()
                SR = Nothing
                errFlag = 0
            End Try
        Else
            errFlag = 0
        End If

        ' The result is True on success and False when the file cannot be opened or read.
        Return errFlag <> 0
    End Function

    ''' <summary>
    ''' 判定データチェック
    ''' </summary>
    ''' <param name="prm1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function dataJyokenCheck(ByVal prm1 As String) As Boolean
        ' Returns True when selector row 0 of the ID sheet is selected. Otherwise it returns True
        ' only if a row whose address equals prm1 is selected, and it returns False when no row
        ' matches.
        Dim Ret As Boolean = False
        Dim i As Integer

        If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) = False Then
            ' Rows 1 to RowCount - 1 are scanned because row 0 is the select-all check above.
            For i = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 2
                If prm1 = UctIdSelector.GetAddress(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                    If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i + 1) = False Then
                        'データ無し
                    Else
                        Ret = True
                    End If
                    Exit For
                End If
            Next
        Else
            Ret = True
        End If

        Return Ret

    End Function


    ''' <summary>
    ''' Returns False when the data line fails any of four filters: ID, JOB, CH or judgement. Quotes
    ''' are removed from every field first. A filter whose assign item is 0 is skipped. Unlike
    ''' dataJyokenCheck, an address that no selector row matches leaves the result True.
    ''' </summary>
    Private Function dataJyokenCheck2(ByVal assign As STR_RESULTASSIGN, ByVal prm1 As String, ByVal unit As Integer, ByVal sw As Integer) As Boolean
        Dim Ret As Boolean = True


        Dim prmAry() As String = prm1.Split(",")
        Dim prmWork As String = prm1
        For i As Integer = 0 To UBound(prmAry)
            prmAry(i) = prmAry(i).Replace("""", "")
        Next

        Dim sIdx As Integer
        Dim p As Integer

        sIdx = 0
        If assign.DataA(sIdx) <> 0 Then
            p = GetAssignListToIndex(assign, assign.DataA(sIdx))

            ' The ID filter uses assign item 0 and applies only while selector row 0 is
            ' unselected.
            If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) = False Then
                For i As Integer = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 2
                    If prmAry(p) = UctIdSelector.GetAddress(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                        If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i + 1) = True Then
                            'データ処理

                        Else
                            'データ無し
                            Ret = False
                        End If
                        Exit For
                    End If
                Next
            End If

        End If


        '台番
        sIdx = 8
        If assign.DataA(sIdx) <> 0 Then
            p = GetAssignListToIndex(assign, assign.DataA(sIdx))
            ' The JOB filter uses assign item 8 and applies only while the JOB radio button is
            ' checked.
            If Me.RadioButtonJOB.Checked = True Then
                If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.JOB, 0) = False Then
                    For i As Integer = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.JOB) - 2
                        If prmAry(p) = UctJobChSelector.GetAddress(uctIdJobChSelector.SheetKind.JOB, i + 1) Then
                            If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.JOB, i + 1) = True Then
                                'データ処理
                            Else
                                'データ無し
                                Ret = False
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If

        End If

        '工程
        sIdx = 1
        If assign.DataA(sIdx) <> 0 Then
            p = GetAssignListToIndex(assign, assign.DataA(sIdx))
            ' The CH filter uses assign item 1 and applies only while the CH radio button is
            ' checked.
            If Me.RadioButtonCH.Checked = True Then
                If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.CH, 0) = False Then
                    For i As Integer = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.CH) - 2
                        If prmAry(p) = UctJobChSelector.GetAddress(uctIdJobChSelector.SheetKind.CH, i + 1) Then
                            If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.CH, i + 1) = True Then
                                'データ処理
                            Else
                                'データ無し
                                Ret = False
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If

        End If


        '判定
        sIdx = 4
        If assign.DataA(sIdx) <> 0 Then    '未登録
            p = GetAssignListToIndex(assign, assign.DataA(sIdx))

            '保存行のみ
            If sw <> 0 Then
                '未保存は現在の選択に関わらず表示
                If GL_System.Project(PIdx).iniFile.DC_SAVE_SW <> 0 Then
                    Dim Hantei As String
                    Dim judgVal As UInteger
                    Hantei = ""
                    judgVal = 0
                    GetHantei(prmAry(p).Replace("""", ""), Hantei, judgVal)
                    If Hantei = "NG" Then   '本来有るらしい(かも)
                        'データ処理
                    Else
                        'データ無し
                        Ret = False
                    End If
                End If
            End If
        End If

        Return Ret

    End Function


    ''' <summary>
    ''' ファイルNo設定処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonFW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonFW.Click
        ' Saves every sheet row that has a chart line into its own file. The first such row opens
        ' the save dialog, and each later row reuses the chosen name with a new two-digit suffix.
        Dim prmFName As String
        Dim isSelect As Integer
        Dim ext As String

        prmFName = ""
        isSelect = 0
        Dim rNo As Integer
        Dim fNum As Integer = 1

        rNo = -1

        With FpSpread_SheetResult
            Dim id As Integer
            For i As Integer = 0 To .RowCount - 1
                '横行Index格納
                rNo = i
                '対象行Index格納
                id = Val(.Cells(rNo, .ColumnCount - 1).Text)

                ' A last-column value of -1 marks a row without a curve, so the row is skipped.
                If id <> -1 Then
                    If isSelect = 0 Then
                        ' Before the dialog opens, prmFName holds a search pattern in the folder
                        ' of the last saved file. After the dialog it is used as the chosen path.
                        ' The suggested name is the header, a timestamp and "_01".
                        prmFName = System.IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_DATACURVE)
                        If Microsoft.VisualBasic.Right(prmFName, 1) <> "\" Then prmFName = prmFName & "\"
                        prmFName = prmFName & "*INIT*.*"

                        ' When the dialog is accepted, fNum becomes 2, the first row is written,
                        ' and the path is stored in both the project settings and the start
                        ' settings. When it is cancelled, the loop stops and no row is written.
                        If SaveFileNameSelect(Me, gCommonMsgData(11), prmFName, GL_System.Project(PIdx).iniFile.DC_HEADER & Now.ToString("yyyy-MM-dd-HHmmss") & "_" & fNum.ToString("00")) = 1 Then
                            fNum = fNum + 1
                            GL_System.Project(PIdx).iniFile.FILE_DATACURVE = prmFName
                            Call fileWriteCurveData(prmFName, i)
                            GL_StartIni.FILE_DATACURVE = GL_System.Project(PIdx).iniFile.FILE_DATACURVE
                            isSelect = 1
                            Continue For
                        Else
                            isSelect = -1
                            Exit For
                        End If
                    End If

                    ' Drops the extension and the three characters before it, then adds the next
                    ' suffix. For example, "run_01.csv" becomes "run_02.csv" and then
                    ' "run_03.csv". A name without a dot gets no further files.
                    If prmFName.LastIndexOf(".") <> -1 Then
                        ext = prmFName.Substring(prmFName.LastIndexOf("."), prmFName.Length - prmFName.LastIndexOf("."))
                        prmFName = prmFName.Substring(0, prmFName.LastIndexOf(".") - 3) & "_" & fNum.ToString("00") & ext
                        fNum = fNum + 1
                        Call fileWriteCurveData(prmFName, i)
                    End If
                End If
            Next
        End With

        ' isSelect is still 0 only when no row had a chart line.
        If isSelect = 0 Then
            gMsgOut(CommonMsgID.WRITE_SELECT_NO, "")
        End If
    End Sub

    ''' <summary>
    ''' データをトルク違算型式でファイル保存する
    ''' </summary>
    ''' <param name="fnm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fileWriteCurveData(ByVal fnm As String, Optional ByVal row As Integer = -1) As Boolean
        ' Writes one sheet row in the layout fileReadCurveData reads. row -1 means the active
        ' sheet row. The result is True whenever the file opens, because errFlag is never changed
        ' after that.
        Dim errFlag As Integer = -1
        Dim SW As StreamWriter

        Dim i, j As Integer, tmp As String, n As Integer
        Dim aLine() As String
        Dim rc As Integer
        Dim TNAME As String
        Dim chartRow As Integer
        Dim checkLine As String
        Dim prm() As String
        Dim ind As Integer
        Dim assignCnt As Integer

        '保存先リスト再設定
        checkLine = ""
        TNAME = ""
        If row <> -1 Then
            chartRow = row
        Else
            chartRow = sheetSelectAtivePos
        End If

        ' The number of items written follows the layout of the last file read, and
        ' _RESULTASSIGNCNTMAX is used when no layout was chosen.
        If selectResultAssign = enSelectResultAssign.Standard Then
            assignCnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            assignCnt = 64
        Else
            assignCnt = _RESULTASSIGNCNTMAX
        End If

        Try
            SW = New StreamWriter(fnm, False, System.Text.Encoding.Default)
        Catch e As Exception
            gMsgOut(CommonMsgID.FILE_OPEN_ERR, "")
            Return False
        End Try


        ' The version line is written as "MM.mm.bb", so its first five characters are the major
        ' and minor parts that the reader compares.
        SW.Write("EH2_TrqCurveMonitor_" & vbCrLf)
        SW.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) & vbCrLf)
        SW.Write(String.Format("{0}", cUnit) & vbCrLf)

        'トルク判定標準のアサイン
        Dim [aS] As String = ""
        For i = 0 To assignCnt - 1
            If i = 0 Then
                [aS] = ""
            Else
                [aS] = [aS] & ","
            End If
            [aS] = [aS] & SheetAssign.DataA(i).ToString
        Next i
        ' The two leading empty fields keep the reader's k + 2 offset valid.
        [aS] = ",," & [aS]
        SW.Write([aS] & vbCrLf)

        'トルク判定標準のインデックス
        Dim iX As String = ""
        For i = 0 To assignCnt - 1
            If i = 0 Then
                iX = ""
            Else
                iX = iX & ","
            End If
            iX = iX & SheetAssign.IndexA(i).ToString
        Next i
        iX = ",," & iX
        SW.Write(iX & vbCrLf)

        tmp = ""
        aLine = [aS].Split(",")
        ' Builds the title line from the 1-based assign numbers. ",,3,0" gives the name of
        ' GL_ResultAssign(2) followed by an empty field for the 0. The reader skips this line.
        For i = 2 To aLine.GetLength(0) - 1
            ind = Val(aLine(i)) - 1
            If ind >= 0 And ind <= assignCnt - 1 Then
                tmp = tmp & GL_ResultAssign(ind).Assign & ","
            Else
                tmp = tmp & ","
            End If
        Next

        If tmp <> "" Then
            tmp = "Pointer,Flag," & tmp.Substring(0, tmp.Length - 1)
        End If
        ' タイトル
        tmp = AddHanteiHeader(GL_System.Project(PIdx), tmp, SheetAssign, selectResultAssign)

        SW.Write(tmp & vbCrLf)

        'トルク判定標準の記録
        Dim line As String
        With FpSpread_SheetResult
            '対象行データ書き込み
            If .Cells(chartRow, .ColumnCount - 4).Text <> "" Then
                line = AssignDataMakeToAll(SheetAssign, .Cells(chartRow, .ColumnCount - 3).Text)
                line = AddHanteiPart(GL_System.Project(PIdx), SheetAssign, line, selectResultAssign)


                SW.Write(line & vbCrLf)

                line = .Cells(chartRow, .ColumnCount - 4).Text
                SW.Write(line & vbCrLf)
                rc = Val(.Cells(chartRow, .ColumnCount - 5).Text)
                SW.Write(rc.ToString & vbCrLf)

                ' With a point count of 0, prm keeps one empty element, so a single empty line
                ' follows the count.
                ReDim prm(0)
                If rc <> 0 Then
                    n = Val(.Cells(chartRow, .ColumnCount - 1).Text)
                    getChartData(n, prm)
                End If

                For i = 0 To prm.GetLength(0) - 1
                    SW.Write(prm(i) & vbCrLf)
                Next

            End If
        End With

        SW.Close()

        Return errFlag <> 0
    End Function

    ''' <summary>
    ''' チャートからデータを読み込む
    ''' </summary>
    ''' <param name="lIdx"></param>
    ''' <param name="dd"></param>
    ''' <remarks></remarks>
    Private Sub getChartData(ByVal lIdx As Integer, ByRef dd() As String)
        ' Each point line is built from line lIdx of charts 1, 0, 1 and 3, in that order. The
        ' number of points comes from chart 1's Y values, so the other series must hold at least
        ' that many values.
        Dim x As C1.Win.C1Chart.ChartDataSeries = Chart(1).ChartGroups(0).ChartData.SeriesList(lIdx)
        Dim y As C1.Win.C1Chart.ChartDataSeries = Chart(0).ChartGroups(0).ChartData.SeriesList(lIdx)
        Dim y2 As C1.Win.C1Chart.ChartDataSeries = Chart(3).ChartGroups(0).ChartData.SeriesList(lIdx)
        Dim j As Integer, s As String
        Dim i As Integer

        ReDim dd(x.Y.Length - 1)
        For j = 0 To x.Y.Length - 1
            dd(j) = Format(x.Y(j), GetMaxMinFormat(GL_System.Project(PIdx).Spindle(SIdx))) & "," & y.X(j) & "," & Format(x.X(j), "###0.0") & "," & Format(y2.Y(j), "##0.0")
        Next

    End Sub
    ''' <summary>
    ''' Returns 0 when any sheet row has a curve text entry, and -1 when none has one.
    ''' </summary>
    Private Function sheetSelectDataCheck() As Integer
        Dim Ret As Integer = -1
        With FpSpread_SheetResult
            For i As Integer = 0 To .RowCount - 1
                If .Cells(i, .ColumnCount - 4).Text <> "" Then
                    Ret = 0
                    Exit For
                End If
            Next

        End With

        Return Ret

    End Function

End Class
