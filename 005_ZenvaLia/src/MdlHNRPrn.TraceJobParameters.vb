Option Strict Off
Option Explicit On

Partial Module MdlHNRPrn

    '****************************************************************************
    'Function Name : PrintDataOutTraceJobPara
    '
    'Description : データ出力用ファイルを作成(トレースJOB)
    '
    'Return Value : True - 成功
    '             : False - 失敗
    '****************************************************************************
    ''' <summary>
    ''' Writes the print file of one trace job (jobNo is 1-based): the job settings, then one
    ''' row a step with channel, tolerances and position, as PrintDataOutJobPara does for jobs.
    ''' </summary>
    Public Function PrintDataOutTraceJobPara(ByVal pro As STR_PROJECT, ByVal SIdx As Integer, ByVal jobNo As Integer) As Boolean
        ' Width of each label and value column in the job-settings rows; the step table below uses
        ' its own narrower widths of 8 and 6.
        Const size As Integer = 26
        ' Append is False, so each call rewrites the file and it holds only the listing of the
        ' last job printed.
        Dim dt As String = GetBRIRITECSystemPath("\Temp") & "\Print_TraceJob.dat"
        ' jobNo is 1-based: with five jobs, 1 to 5 pass and 0 or 6 returns False before any file
        ' is opened.
        If jobNo < 1 OrElse jobNo > pro.Spindle(SIdx).TraceJobPara.Job.Length Then Return False
        Dim jb As STR_TRACEJOB = pro.Spindle(SIdx).TraceJobPara.Job(jobNo - 1)

        ' Using closes the writer even when a lookup below throws; such an exception leaves this
        ' function without returning False.
        Using sw As New System.IO.StreamWriter(dt, False, System.Text.Encoding.Default)
            sw.Write("1,TRACE JOB" & vbCrLf)
            sw.Write("2,PROJECT NAME : " & pro.Name & vbCrLf)
            sw.Write("3,SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS & vbCrLf)
            ' Each line starts with a numeric record code and a comma: 1 to 3 for the heading, 15
            ' for column titles and 16 for detail rows.
            sw.Write("15," & Hidarizume("  JOB NO", size, 0) & Hidarizume(jobNo.ToString, size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("  JOB NAME", size, 0) & Hidarizume(jb.JOB01_JOB_NAME, size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("1.SEQUENCE", size, 0) & Hidarizume(jb.JOB01_SEAQUENCE.ToString, size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("2.START TIME", size, 0) & Hidarizume(jb.JOB01_START_WAIT_TIME.ToString & "(sec)", size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("3.END TIME", size, 0) & Hidarizume(jb.JOB01_JOB_END_TIME.ToString & "(sec)", size, 0) & vbCrLf)
            ' The masks keep each value a valid index into its list: And &H1 gives 0 or 1, so a
            ' stored 3 prints entry 1, while loosing's &H3 allows entries 0 to 3.
            sw.Write("16," & Hidarizume("4.COUNT TYPE", size, 0) & Hidarizume(LIST_JOB_COUNT_END_METHOD(jb.JOB01_COUNT_METHOD And &H1), size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("5.LINE CONTROL", size, 0) & Hidarizume(LIST_JOB_LINE_CONTROL_SELECT(jb.JOB01_LINE_CONTROL_SELECT And &H1), size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("6.REPEAT", size, 0) & Hidarizume(LIST_JOB_REPEAT_JOB(jb.JOB01_REPEAT_JOB And &H1), size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("7.LOOSING", size, 0) & Hidarizume(LIST_JOB_TOOL_LOOSING(jb.JOB01_TOOL_LOOSING And &H3), size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("8.TOOL LOCK", size, 0) & Hidarizume(LIST_JOB_TOOL_LOCKED(jb.JOB01_TOOL_LOCKED And &H1), size, 0) & vbCrLf)
            sw.Write("16," & Hidarizume("9.END POSITION", size, 0) & Hidarizume(LIST_JOB_END_POSITION(jb.JOB01_END_POSITION And &H1), size, 0) & vbCrLf)
            ' A blank detail line separates the job settings from the step table.
            sw.Write("16, " & vbCrLf)
            sw.Write("15," & Hidarizume("STEP", 8, 0) & Hidarizume("CH", 6, 0) & Hidarizume("TOL1", 8, 0) & Hidarizume("TOL2", 8, 0) &
                     Hidarizume("X", 8, 0) & Hidarizume("Y", 8, 0) & Hidarizume("Z", 8, 0) & vbCrLf)
            For i As Integer = 0 To jb.JobStep.Length - 1
                ' Steps with channel 0 are left out, but the printed step number is still i + 1,
                ' so numbering can skip, as in 1, 2, 4.
                If jb.JobStep(i).JOB01_STEP01_CH = 0 Then Continue For
                With jb.JobStep(i)
                    sw.Write("16," & Hidarizume((i + 1).ToString, 8, 0) & Hidarizume(.JOB01_STEP01_CH.ToString, 6, 0) &
                             Hidarizume(.JOB01_STEP01_TOLERANCE1.ToString, 8, 0) & Hidarizume(.JOB01_STEP01_TOLERANCE2.ToString, 8, 0) &
                             Hidarizume(.JOB01_STEP01_XPOS.ToString, 8, 0) & Hidarizume(.JOB01_STEP01_YPOS.ToString, 8, 0) &
                             Hidarizume(.JOB01_STEP01_ZPOS.ToString, 8, 0) & vbCrLf)
                End With
            Next i
        End Using
        ' True is returned even when every step was skipped and only the heading and settings were
        ' written.
        Return True
    End Function

End Module
