' Writes fixed-layout text files into the Temp folder returned by GetBRIRITECSystemPath, one file
' per report: job parameters, system error history, maintenance log, and fastening results or
' monitor data. Every line starts with a numeric code and a comma, or with a "%@NN" prefix on
' continuation lines, and field values are placed at fixed widths through Hidarizume. Each
' function recreates its file with the system default ANSI encoding, so a new call overwrites the
' earlier output. The functions do not call one another and share only the helper routines and the
' LIST_* tables. The two sheet exports return False without creating a file when there is nothing
' to print, and every other path returns True once writing begins.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlHNRCommon

Partial Module MdlHNRPrn

    '****************************************************************************
    'Function Name : PrintDataOutJobPara
    '
    'Description : データ出力用ファイルを作成(JOBパラメータ)
    '
    'Parameters :
    'Return Value : True - 成功
    '             : False - 失敗
    '****************************************************************************
    Public Function PrintDataOutJobPara(ByVal pro As STR_PROJECT, ByVal SIdx As Integer, ByVal Jjobno() As Integer, ByVal size As Integer) As Boolean
        ' head and data are declared with an upper bound of 40, giving indices 0–40. Indices 0–10
        ' hold the job settings and 11–40 hold the 30 steps, so the step index 11+29 = 40 fits
        ' exactly.
        Dim head(40), data(40), dt As String
        Dim ret As Boolean
        Dim col As Integer, xx As Integer, i As Integer, JPara() As Integer, work As String
        Dim g_work_No As Integer
        ret = True
        dt = GetBRIRITECSystemPath("\Temp") & "\Print_Job.dat"
        ' Passing False to the StreamWriter truncates any earlier Print_Job.dat instead of
        ' appending to it.
        Dim oStreamWriter As New System.IO.StreamWriter(dt, False, System.Text.Encoding.Default)

        ' Job numbers arrive 1-based, and JPara holds the matching 0-based index into JobPara.Job.
        ' For example, job 3 maps to Job(2). Only elements 0 to UBound-1 are converted, and the
        ' main loop uses the same range.
        ReDim JPara(UBound(Jjobno))
        For xx = 0 To UBound(Jjobno) - 1
            JPara(xx) = Jjobno(xx) - 1
        Next xx

        ' The number before the comma is a line code for whatever reads this file. The value 1
        ' marks the title line, 2 the project line and 3 the spindle line.
        col = 1
        work = col & ",JOB"
        oStreamWriter.Write(work + vbCrLf)

        col = 2
        work = col & ",PROJECT NAME : " & pro.Name
        oStreamWriter.Write(work + vbCrLf)

        col = 3
        work = col & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        oStreamWriter.Write(work + vbCrLf)

        g_work_No = 0
        For xx = 0 To UBound(Jjobno) - 1
            ' Only entries with a positive job number are printed. g_work_No stays 0 until the
            ' first printed job, so that job builds the header texts and starts each data line,
            ' and every later job appends its own column to the same lines.
            If Jjobno(xx) > 0 Then
                If g_work_No = 0 Then
                    col = 15
                    head(0) = col & "," & Hidarizume("  JOB NO", size, 0)
                    col = 11
                    data(0) = Hidarizume(Jjobno(xx).ToString, size, 0)
                    col = 16
                    head(1) = col & "," & Hidarizume("  JOB NAME", size, 0)
                    col = 11
                    data(1) = Hidarizume(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_JOB_NAME, size, 0)
                    col = 16
                    head(2) = col & "," & Hidarizume("  VIN NO", size, 0)
                    col = 11
                    data(2) = Hidarizume(getVINNo(pro, SIdx, JPara(xx)), size, 0) ' VINNoの追加
                    col = 16
                    head(3) = col & "," & Hidarizume("2.START TIME", size, 0)
                    col = 11
                    data(3) = Hidarizume(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_START_WAIT_TIME.ToString & "(sec)", size, 0)
                    col = 16
                    head(4) = col & "," & Hidarizume("3.END TIME", size, 0)
                    col = 11
                    data(4) = Hidarizume(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_JOB_END_TIME.ToString & "(sec)", size, 0)
                    col = 16
                    head(5) = col & "," & Hidarizume("4.COUNT TYPE", size, 0)
                    col = 11
                    ' Each setting is masked before it indexes its LIST_JOB_* text array. &H1
                    ' limits the index to 0–1, and &H3 (used for LOOSING and CONTINUE) limits it
                    ' to 0–3.
                    data(5) = Hidarizume(LIST_JOB_COUNT_END_METHOD(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_COUNT_METHOD And &H1), size, 0)
                    col = 16
                    head(6) = col & "," & Hidarizume("5.LINE CONTROL", size, 0)
                    col = 11
                    data(6) = Hidarizume(LIST_JOB_LINE_CONTROL_SELECT(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_LINE_CONTROL_SELECT And &H1), size, 0)
                    col = 16
                    head(7) = col & "," & Hidarizume("6.REPEAT", size, 0)
                    col = 11
                    data(7) = Hidarizume(LIST_JOB_REPEAT_JOB(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_REPEAT_JOB And &H1), size, 0)
                    col = 16
                    head(8) = col & "," & Hidarizume("7.LOOSING", size, 0)
                    col = 11
                    data(8) = Hidarizume(LIST_JOB_TOOL_LOOSING(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_TOOL_LOOSING And &H3), size, 0)
                    col = 16
                    head(9) = col & "," & Hidarizume("8.CONTINUE", size, 0)
                    col = 11
                    data(9) = Hidarizume(LIST_JOB_STEP_CONTINUE(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_STEP_CONTINUE And &H3), size, 0)
                    col = 16
                    head(10) = col & "," & Hidarizume("9.TOOL LOCK", size, 0)
                    col = 11
                    data(10) = Hidarizume(LIST_JOB_TOOL_LOCKED(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_TOOL_LOCKED And &H1), size, 0)
                    col = 16
                    head(11) = col & "," & Hidarizume("1.JOB LIST", size, 0)
                    col = 11
                    data(11) = ""
                Else
                    data(0) = data(0) & Hidarizume(Jjobno(xx).ToString, size, 0)
                    data(1) = data(1) & Hidarizume(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_JOB_NAME, size, 0)
                    data(2) = data(2) & Hidarizume(getVINNo(pro, SIdx, JPara(xx)), size, 0) ' VINNoの追加
                    data(3) = data(3) & Hidarizume(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_START_WAIT_TIME.ToString & "(sec)", size, 0)
                    data(4) = data(4) & Hidarizume(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_JOB_END_TIME.ToString & "(sec)", size, 0)
                    data(5) = data(5) & Hidarizume(LIST_JOB_COUNT_END_METHOD(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_COUNT_METHOD And &H1), size, 0)
                    data(6) = data(6) & Hidarizume(LIST_JOB_LINE_CONTROL_SELECT(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_LINE_CONTROL_SELECT And &H1), size, 0)
                    data(7) = data(7) & Hidarizume(LIST_JOB_REPEAT_JOB(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_REPEAT_JOB And &H1), size, 0)
                    data(8) = data(8) & Hidarizume(LIST_JOB_TOOL_LOOSING(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_TOOL_LOOSING And &H3), size, 0)
                    data(9) = data(9) & Hidarizume(LIST_JOB_STEP_CONTINUE(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_STEP_CONTINUE And &H3), size, 0)
                    data(10) = data(10) & Hidarizume(LIST_JOB_TOOL_LOCKED(pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JOB01_TOOL_LOCKED And &H1), size, 0)
                End If
                ' Each printed job contributes 30 step cells. A step with a channel above 0 shows
                ' "CH", the channel, "-", the batch size and "CN"; for example, channel 2 with
                ' batch 5 gives "CH2-5CN". A step without a channel gets padded empty text so that
                ' later jobs stay in their columns.
                For i = 0 To 29
                    If g_work_No = 0 Then
                        col = 16
                        ' At i = 0 this overwrites head(11) and data(11) set above, so row 11
                        ' carries STEP 1.
                        head(11 + i) = col & "," & Hidarizume("STEP " & (i + 1).ToString, size, 0)
                        col = 11
                        If pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JobStep(i).JOB01_STEP01_CH > 0 Then
                            data(11 + i) = Hidarizume("CH" & pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JobStep(i).JOB01_STEP01_CH & "-" & pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JobStep(i).JOB01_STEP01_BATCH_SIZE & "CN", size, 0)
                        Else
                            data(11 + i) = Hidarizume("", size, 0)
                        End If
                    Else
                        If pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JobStep(i).JOB01_STEP01_CH > 0 Then
                            data(11 + i) = data(11 + i) & Hidarizume("CH" & pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JobStep(i).JOB01_STEP01_CH & "-" & pro.Spindle(SIdx).JobPara.Job(JPara(xx)).JobStep(i).JOB01_STEP01_BATCH_SIZE & "CN", size, 0)
                        Else
                            data(11 + i) = data(11 + i) & Hidarizume("", size, 0)
                        End If
                    End If
                Next
                g_work_No = 1
            End If
        Next xx

        ' Rows 0–9 are written first, followed by a "16, " separator line. Then rows 10–40 follow,
        ' which are TOOL LOCK plus STEP 1 to STEP 30, 31 lines in all. If no job was selected,
        ' head and data are Nothing and those lines come out as bare line breaks.
        For xx = 0 To 10 - 1
            oStreamWriter.Write(head(xx) & data(xx) + vbCrLf)
        Next xx
        oStreamWriter.Write("16, " + vbCrLf)

        For xx = 0 To 31 - 1
            oStreamWriter.Write(head(10 + xx) & data(10 + xx) + vbCrLf)
        Next xx

        oStreamWriter.Close()
        ' ret is never cleared, so the result is True whenever the function returns normally.
        PrintDataOutJobPara = ret
    End Function

    '****************************************************************************
    'Function Name : PrintDataOutErrRireki
    '
    'Description : データ出力用ファイルを作成(システムエラー履歴)
    '
    'Parameters :
    'Return Value : True - 成功
    '             : False - 失敗
    '****************************************************************************
    Public Function PrintDataOutErrRireki(ByVal sheet As SheetView, ByVal pro As STR_PROJECT, ByVal spdl() As Integer) As Boolean
        Dim col As Integer
        Dim xx, x As Integer
        Dim ret As Boolean, path As String
        Dim work As String, sw_type As Integer
        ret = False

        ' x is still 0 at this point, so this checks column 0 of the first row. An empty sheet or
        ' a blank first cell returns False and creates no file.
        If sheet.RowCount = 0 Then Exit Function
        If sheet.Cells(x, 0).Text = "" Then Exit Function

        path = ""
        ' spdl holds one flag per spindle, and a flag at index 0 means all spindles and stops the
        ' scan. For example, flags {0,1,0,1} collect "1,3,", which becomes "SPD No. : #1,3" after
        ' the trailing comma is cut.
        For xx = 0 To spdl.GetLength(0) - 1
            If spdl(xx) = 1 Then
                If xx = 0 Then
                    path = path & "ALL"
                    Exit For
                Else
                    path = path & (xx).ToString & ","
                End If
            End If
        Next
        ' If no spindle is flagged, the function returns False without creating the file.
        If path = "" Then
            Exit Function
        ElseIf path = "ALL" Then
            path = "SPD No. : ALL"
        Else
            path = "SPD No. : #" & path.Substring(0, path.Length - 1)
        End If

        ret = True
        Dim prtpath = GetBRIRITECSystemPath("\Temp") & "\Print_SystemErrorHistory.dat"

        Dim oStreamWriter As New System.IO.StreamWriter(prtpath, False, System.Text.Encoding.Default)

        col = 1
        work = col & ",SYSTEM ERROR HISTORY"
        oStreamWriter.Write(work + vbCrLf)

        col = 2
        work = col & ",PROJECT NAME : " & pro.Name
        oStreamWriter.Write(work + vbCrLf)

        col = 3
        work = col & "," & path
        oStreamWriter.Write(work + vbCrLf)

        col = 15
        work = col & ","
        ' Each heading is fitted with mode 1 to the same LIST_SYS_ERR_RIREKI_FLD_SZ width that the
        ' data rows use. A space follows each heading, as in the rows, so headings and values
        ' share columns.
        For xx = 0 To LIST_SYS_ERR_RIREKI_FLD_SZ.GetLength(0) - 1
            work = work & Hidarizume(LIST_SYS_ERR_HEAD(xx), LIST_SYS_ERR_RIREKI_FLD_SZ(xx), 1) & " "
        Next
        oStreamWriter.Write(work + vbCrLf)

        col = 16
        ' Rows are printed until the first row whose column 1 is empty, whereas the entry check
        ' above looked at column 0 of row 0.
        For x = 0 To sheet.RowCount - 1
            If sheet.Cells(x, 1).Text = "" Then Exit For
            work = col & ","
            For xx = 0 To LIST_SYS_ERR_RIREKI_FLD_SZ.GetLength(0) - 1
                ' The first field is fitted with mode 2, the other fields with mode 0, and the
                ' headings with mode 1.
                If xx = 0 Then
                    sw_type = 2
                Else
                    sw_type = 0
                End If

                ' LIST_SYS_ERR_RIREKI_FLD_VS_CLM maps each field index to a sheet column. The
                ' printed order and widths therefore come from the LIST tables, not from the sheet
                ' layout.
                work = work + Hidarizume(sheet.Cells(x, LIST_SYS_ERR_RIREKI_FLD_VS_CLM(xx)).Text, LIST_SYS_ERR_RIREKI_FLD_SZ(xx), sw_type) + " "
            Next
            oStreamWriter.Write(work + vbCrLf)
        Next
        oStreamWriter.Close()
        PrintDataOutErrRireki = ret
    End Function

    '****************************************************************************
    'Function Name : PrintDataOutMenteLog
    '
    'Description : データ出力用ファイルを作成(メンテナンスログ)
    '
    'Parameters :
    'Return Value : True - 成功
    '             : False - 失敗
    '****************************************************************************
    Public Function PrintDataOutMenteLog(ByVal sheet As SheetView, ByVal pro As STR_PROJECT) As Boolean
        Dim col As Integer, x As Integer, xx As Integer
        Dim ret As Boolean, path As String
        Dim work As String, sw_type As Integer
        ret = False

        ' This is the same entry check as in the error history: an empty sheet or a blank first
        ' cell returns False with no file written.
        If sheet.RowCount = 0 Then Exit Function
        If sheet.Cells(x, 0).Text = "" Then Exit Function

        ret = True
        path = GetBRIRITECSystemPath("\Temp") & "\Print_MentenanceLog.dat"

        Dim oStreamWriter As New System.IO.StreamWriter(path, False, System.Text.Encoding.Default)

        col = 1
        work = col & ",MENTENANCE LOG "
        oStreamWriter.Write(work + vbCrLf)

        col = 2
        work = col & ",PROJECT NAME : " & pro.Name
        oStreamWriter.Write(work + vbCrLf)

        col = 15
        ' A line with code 15 holding 71 spaces comes before the two heading rows.
        work = col & "," & Space(71)
        oStreamWriter.Write(work + vbCrLf)

        col = 16
        work = col & ","
        ' The two heading rows, LIST_MENTE_LOG_HEAD and HEAD2, use the same widths, so the second
        ' row stacks under the first. Unlike the error history, no space is placed between fields.
        For xx = 0 To LIST_MENTE_LOG_FLD_SZ.GetLength(0) - 1
            work = work & Hidarizume(LIST_MENTE_LOG_HEAD(xx), LIST_MENTE_LOG_FLD_SZ(xx), 1)
        Next
        oStreamWriter.Write(work + vbCrLf)

        col = 15
        work = col & ","
        For xx = 0 To LIST_MENTE_LOG_FLD_SZ.GetLength(0) - 1
            work = work & Hidarizume(LIST_MENTE_LOG_HEAD2(xx), LIST_MENTE_LOG_FLD_SZ(xx), 1)
        Next
        oStreamWriter.Write(work + vbCrLf)

        col = 16
        For x = 0 To sheet.RowCount - 1
            ' Output stops at the first row whose column 0 is blank, so later rows are not
            ' printed.
            If sheet.Cells(x, 0).Text = "" Then Exit For
            work = col & ","
            For xx = 0 To LIST_MENTE_LOG_FLD_SZ.GetLength(0) - 1
                ' The first field is fitted with mode 1 and the other fields with mode 0.
                If xx = 0 Then
                    sw_type = 1
                Else
                    sw_type = 0
                End If

                work = work + Hidarizume(sheet.Cells(x, LIST_MENTE_LOG_FLD_VS_CLM(xx)).Text, LIST_MENTE_LOG_FLD_SZ(xx), sw_type)
            Next
            oStreamWriter.Write(work + vbCrLf)
        Next
        oStreamWriter.Close()
        PrintDataOutMenteLog = ret
    End Function
    '****************************************************************************
    'Function Name : PrintDataOutResult
    '
    'Description : データ出力用ファイルを作成
    '
    'Parameters :
    'Return Value : True - 成功
    '             : False - 失敗
    '****************************************************************************
    Public Function PrintDataOutResult(ByVal dd(,) As String, ByVal assign As STR_RESULTASSIGN, ByVal pro As STR_PROJECT, ByVal id() As Integer, ByVal jobch() As Integer, ByVal ddate As String, ByVal jobchsw As Integer, ByVal condsw As Integer, ByVal selectLIST_EOR_RESULT_FLD_SZ() As Integer, Optional ByVal MoniSw As Integer = 0) As Boolean
        Dim ic(), i3, clm As Integer
        Dim ia() As Integer
        Dim col As Integer, xx As Integer, x As Integer, sw As Integer
        Dim ret As Boolean, path As String
        Dim work As String, lin As String
        Dim ii As Integer
        Dim pos As Integer
        ret = False

        Dim g_W_SpdMax As Integer
        ' ia has one slot per assign.DataA entry and is filled by GetResultIndex. A nonzero value
        ' is a 1-based index into selectLIST_EOR_RESULT_FLD_SZ and GL_ResultAssign for a field to
        ' print, and 0 leaves that field out.
        g_W_SpdMax = assign.DataA.Length
        ReDim ia(g_W_SpdMax - 1)
        GetResultIndex(assign, ia)

        prtWidthSet()

        ret = True
        If MoniSw = 0 Then
            path = GetBRIRITECSystemPath("\Temp") & "\Print_FasteningResultHistory.dat"
        Else
            path = GetBRIRITECSystemPath("\Temp") & "\Print_FasteningResultMonitor.dat"
        End If
        Dim oStreamWriter As New System.IO.StreamWriter(path, False, System.Text.Encoding.Default)
        ' Finally closes the file even if writing throws, and the exception still reaches the
        ' caller.
        Try

        col = 1
        If MoniSw = 0 Then
            work = col & ",RESULT"
        Else
            work = col & ",EOR MONITOR"
        End If
        oStreamWriter.Write(work + vbCrLf)

        col = 2
        work = col & ",PROJECT NAME : " & pro.Name
        oStreamWriter.Write(work + vbCrLf)

        ' This uses the same spindle-list rule as the error history. Here, though, an empty
        ' selection does not abort the function; it writes a "4," line with no text.
        path = ""
        For xx = 0 To id.GetLength(0) - 1
            If id(xx) = 1 Then
                If xx = 0 Then
                    path = path & "ALL"
                    Exit For
                Else
                    path = path & (xx).ToString & ","
                End If
            End If
        Next
        If path <> "" Then
            If path = "ALL" Then
                path = "SPD No. : ALL"
            Else
                path = "SPD No. : #" & path.Substring(0, path.Length - 1)
            End If
        End If

        col = 4
        work = col & "," & path
        oStreamWriter.Write(work + vbCrLf)

        ' jobchsw chooses the label. For example, jobchsw = 1 with flags {0,0,1,1} gives "JOB/CH
        ' SELECT: JOB 2,3".
        path = ""
        If jobchsw = 0 Then
            lin = "CH "
        Else
            lin = "JOB "
        End If
        For xx = 0 To jobch.GetLength(0) - 1
            If jobch(xx) = 1 Then
                If xx = 0 Then
                    path = path & "ALL"
                    Exit For
                Else
                    path = path & (xx).ToString & ","
                End If
            End If
        Next
        If path <> "" Then
            If path = "ALL" Then
                path = "JOB/CH SELECT: " & lin & "ALL"
            Else
                path = "JOB/CH SELECT: " & lin & path.Substring(0, path.Length - 1)
            End If
        End If

        col = 5
        work = col & "," & path
        oStreamWriter.Write(work + vbCrLf)


        col = 6
        If MoniSw = 0 Then
            ' In history mode, an empty ddate writes "6, " without a search condition. Monitor
            ' mode always writes MONITOR DATE.
            If ddate = "" Then
                work = col & ", "
            Else
                work = col & ",SEARCH CONDITION:" & ddate
            End If
        Else
            work = col & ",MONITOR DATE:" & ddate
        End If
        oStreamWriter.Write(work + vbCrLf)


        col = 7
        ' condsw 1 prints ALL, and any other value prints NG.
        If condsw = 1 Then
            path = "ALL"
        Else
            path = "NG"
        End If
        If MoniSw = 0 Then
            work = col & ",READ CONDITION:" & path
        Else
            work = col & ",MONITOR CONDITION:" & path
        End If
        oStreamWriter.Write(work + vbCrLf)

        ' ic holds the column widths: ic(0) = 5 for the row number, and ic(xx+1) is the width of
        ' field xx. A field that is left out keeps 0, so it contributes an empty slice in the
        ' splitting loops.
        ReDim ic(g_W_SpdMax)

        col = 15
        lin = Hidarizume("NO.", 5, 0)
        ic(0) = 5
        For xx = 0 To ia.GetLength(0) - 1
            If ia(xx) <> 0 Then
                i3 = ia(xx) - 1
                ic(xx + 1) = selectLIST_EOR_RESULT_FLD_SZ(i3)
                lin = lin & Hidarizume(GL_ResultAssign(i3).Assign, selectLIST_EOR_RESULT_FLD_SZ(i3), 0)
            End If
        Next
        ' When the header is wider than PRT_MAX_COULMN as measured by ZenHanLength, it is cut at
        ' field boundaries. For example, with a limit of 20 and widths {5,10,10}, the first two
        ' fields total 15, and adding the third would reach 25. So "15," plus 15 characters is
        ' written first, and the third field follows on a continuation line.
        If ZenHanLength(lin) > PRT_MAX_COULMN Then
            work = ""
            pos = 0
            ii = 0
            sw = 0
            ' The loop runs through Length inclusive and reads ic(0) to ic(Length). ic therefore
            ' needs Length+1 entries, which requires assign.DataA.Length to be at least
            ' selectLIST_EOR_RESULT_FLD_SZ.Length.
            For xx = 0 To selectLIST_EOR_RESULT_FLD_SZ.Length
                If ZenHanLength(work) + ic(xx) > PRT_MAX_COULMN Then
                    If sw <> 0 Then
                        ' A continuation line is prefixed with "%@", the segment counter as two
                        ' digits, then the line code. The first continuation of a header line
                        ' becomes "%@0115,".
                        work = "%@" & sw.ToString("00") & col & "," & work
                    Else
                        work = col & "," & work
                    End If
                    oStreamWriter.Write(work + vbCrLf)
                    work = ""
                    ii = 0
                    sw = sw + 1
                End If
                ' pos is the character offset into lin. Each step takes exactly ic(xx) characters,
                ' which relies on lin having been built from the same widths.
                work = work + lin.Substring(pos, ic(xx))
                pos = pos + ic(xx)
                ii = ii + ic(xx)
            Next
            ' Any fields still held after the loop are written as the last segment.
            If ZenHanLength(work) <> 0 Then
                If sw <> 0 Then
                    work = "%@" & sw.ToString("00") & col & "," & work
                Else
                    work = col & "," & work
                End If
                oStreamWriter.Write(work + vbCrLf)
            End If
        Else
            work = col & "," & lin
            oStreamWriter.Write(work + vbCrLf)
        End If

        col = 16
        clm = 0
        ' dd is indexed dd(field, row). Rows 0 to GetLength(1)-2 are printed, so the last index of
        ' the second dimension is not output. The row number starts at 1 and is fitted to width 4
        ' with mode 2, plus a space, giving 5 characters to match ic(0).
        For xx = 0 To dd.GetLength(1) - 2
            clm = clm + 1
            lin = Hidarizume(clm.ToString, 4, 2) & " "
            For x = 0 To ia.GetLength(0) - 1
                If ia(x) <> 0 Then
                    ' Values are filtered by the same ia entries and widths as the header, so each
                    ' value sits under its heading.
                    lin = lin & Hidarizume(dd(x, xx), ic(x + 1), 0)
                End If
            Next
            ' Data rows are split with the same logic as the header, so each "%@NN" segment of a
            ' row lines up with the header segment that has the same number.
            If ZenHanLength(lin) > PRT_MAX_COULMN Then
                work = ""
                pos = 0
                ii = 0
                sw = 0
                For x = 0 To selectLIST_EOR_RESULT_FLD_SZ.Length
                    If ZenHanLength(work) + ic(x) > PRT_MAX_COULMN Then
                        If sw <> 0 Then
                            work = "%@" & sw.ToString("00") & col & "," & work
                        Else
                            work = col & "," & work
                        End If
                        oStreamWriter.Write(work + vbCrLf)
                        work = ""
                        ii = 0
                        sw = sw + 1
                    End If
                    work = work + lin.Substring(pos, ic(x))
                    pos = pos + ic(x)
                    ii = ii + ic(x)
                Next
                If ZenHanLength(work) <> 0 Then
                    If sw <> 0 Then
                        work = "%@" & sw.ToString("00") & col & "," & work
                    Else
                        work = col & "," & work
                    End If
                    oStreamWriter.Write(work + vbCrLf)
                End If
            Else
                work = col & "," & lin
                oStreamWriter.Write(work + vbCrLf)
            End If
        Next xx
        Finally
            oStreamWriter.Close()
        End Try

        ' ret was set to True before the file was opened, so a normal return always reports
        ' success.
        PrintDataOutResult = ret
    End Function
End Module
