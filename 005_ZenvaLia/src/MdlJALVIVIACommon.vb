' Compares one spindle's job settings between two project records, ToPro and FromPro, and reports
' each setting that differs. CheckJobPara covers the ordinary job block and its 30 steps.
' CheckTraceJobPara covers the trace job block and its 63 steps. Both only read the two records.
' Each mismatch goes to a verify routine with a numeric item code, the FromPro value as text, the
' ToPro value as text, the caller's Pidx and a step index. Nothing is returned, so the outcome is
' whatever the verify routines record.
Imports ZenvaLia.MdlHNRHeader

Partial Module MdlHNRCommon

    ''' <summary>
    ''' Checks Spindle(i).JobPara.Job(j) and calls SetVerifyJobPrm once per differing field, so
    ''' identical records produce no calls. Codes 1 to 8 cover the job-level fields in order, 11
    ''' covers the tool-locked flag, and 9 and 10 cover the per-step channel and batch size. The
    ''' codes therefore do not follow field order.
    ''' </summary>
    Private Sub CheckJobPara(ToPro As STR_PROJECT, FromPro As STR_PROJECT, Pidx As Integer, ByVal i As Integer, ByVal j As Integer)
        Dim ky As Integer
        Dim F1 As String
        Dim F2 As String
        Dim T1 As String
        Dim T2 As String

        ' Names are compared after stripping surrounding spaces and then end null characters, so
        ' "ABC" padded with nulls matches "ABC". Because spaces go first, "ABC " followed by a
        ' null still keeps its space after the second trim.
        If Trim(ToPro.Spindle(i).JobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar) <> Trim(FromPro.Spindle(i).JobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar) Then
            ' The FromPro text comes before the ToPro text. Job-level items pass 0 as the step
            ' index.
            SetVerifyJobPrm(i, j, 1, Trim(FromPro.Spindle(i).JobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar), Trim(ToPro.Spindle(i).JobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_START_WAIT_TIME <> FromPro.Spindle(i).JobPara.Job(j).JOB01_START_WAIT_TIME Then
            ' The comparison uses the raw field values. The "0" format only builds the text shown,
            ' a plain number with no padding: 5 becomes "5".
            SetVerifyJobPrm(i, j, 2, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_START_WAIT_TIME, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_START_WAIT_TIME, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_JOB_END_TIME <> FromPro.Spindle(i).JobPara.Job(j).JOB01_JOB_END_TIME Then
            SetVerifyJobPrm(i, j, 3, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_JOB_END_TIME, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_JOB_END_TIME, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_COUNT_METHOD <> FromPro.Spindle(i).JobPara.Job(j).JOB01_COUNT_METHOD Then
            SetVerifyJobPrm(i, j, 4, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_COUNT_METHOD, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_COUNT_METHOD, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_LINE_CONTROL_SELECT <> FromPro.Spindle(i).JobPara.Job(j).JOB01_LINE_CONTROL_SELECT Then
            SetVerifyJobPrm(i, j, 5, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_LINE_CONTROL_SELECT, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_LINE_CONTROL_SELECT, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_REPEAT_JOB <> FromPro.Spindle(i).JobPara.Job(j).JOB01_REPEAT_JOB Then
            SetVerifyJobPrm(i, j, 6, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_REPEAT_JOB, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_REPEAT_JOB, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOOSING <> FromPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOOSING Then
            SetVerifyJobPrm(i, j, 7, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOOSING, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOOSING, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_STEP_CONTINUE <> FromPro.Spindle(i).JobPara.Job(j).JOB01_STEP_CONTINUE Then
            SetVerifyJobPrm(i, j, 8, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_STEP_CONTINUE, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_STEP_CONTINUE, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOCKED <> FromPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOCKED Then
            ' This uses code 11 because 9 and 10 are taken by the step checks in the loop below.
            SetVerifyJobPrm(i, j, 11, Format(FromPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOCKED, "0"), Format(ToPro.Spindle(i).JobPara.Job(j).JOB01_TOOL_LOCKED, "0"), Pidx, 0)
        End If
        ' Walks steps 0 through 29, 30 in all, and both records' JobStep arrays must have at least
        ' that many entries. Step mismatches pass ky rather than 0, so the report can tell which
        ' step changed.
        For ky = 0 To 29
            If ToPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_CH <> FromPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_CH Then
                ' The "00" format pads to two digits: a channel of 3 gives "CHANNEL03" and 12
                ' gives "CHANNEL12". Three-digit values print in full.
                F1 = "CHANNEL" & Format(FromPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_CH, "00")
                T1 = "CHANNEL" & Format(ToPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_CH, "00")
                SetVerifyJobPrm(i, j, 9, F1, T1, Pidx, ky)
            End If
            If ToPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_BATCH_SIZE <> FromPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_BATCH_SIZE Then
                ' Batch size is labelled the same way, so 7 gives "COUNT07". F2 and T2 are always
                ' reassigned just before use, so nothing carries over between steps.
                F2 = "COUNT" & Format(FromPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_BATCH_SIZE, "00")
                T2 = "COUNT" & Format(ToPro.Spindle(i).JobPara.Job(j).JobStep(ky).JOB01_STEP01_BATCH_SIZE, "00")
                SetVerifyJobPrm(i, j, 10, F2, T2, Pidx, ky)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs the same comparison for Spindle(i).TraceJobPara.Job(j) and reports through
    ''' SetVerifyTraceJobPrm. Codes 1 to 9 are job-level fields, 10 to 15 are the per-step channel,
    ''' two tolerances and X, Y and Z positions, and 16 and 17 are end position and position
    ''' monitor.
    ''' </summary>
    Private Sub CheckTraceJobPara(ToPro As STR_PROJECT, FromPro As STR_PROJECT, Pidx As Integer, ByVal i As Integer, ByVal j As Integer)
        Dim ky As Integer
        Dim F1 As String
        Dim F2 As String
        Dim T1 As String
        Dim T2 As String
        Dim F3 As String
        Dim F4 As String
        Dim T3 As String
        Dim T4 As String
        Dim F5 As String
        Dim F6 As String
        Dim T5 As String
        Dim T6 As String
        If Trim(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar) <> Trim(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar) Then
            SetVerifyTraceJobPrm(i, j, 1, Trim(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar), Trim(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_NAME).Trim(vbNullChar), Pidx, 0)
        End If
        ' The trace block has a sequence field at code 2 and no step-continue field. From the
        ' start wait time onward, each job-level code is one higher than in CheckJobPara, and tool
        ' locked is 9 instead of 11. Code-to-label mapping differs between the two routines.
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_SEAQUENCE <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_SEAQUENCE Then
            SetVerifyTraceJobPrm(i, j, 2, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_SEAQUENCE, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_SEAQUENCE, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_START_WAIT_TIME <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_START_WAIT_TIME Then
            SetVerifyTraceJobPrm(i, j, 3, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_START_WAIT_TIME, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_START_WAIT_TIME, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_END_TIME <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_END_TIME Then
            SetVerifyTraceJobPrm(i, j, 4, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_END_TIME, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_JOB_END_TIME, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_COUNT_METHOD <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_COUNT_METHOD Then
            SetVerifyTraceJobPrm(i, j, 5, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_COUNT_METHOD, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_COUNT_METHOD, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_LINE_CONTROL_SELECT <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_LINE_CONTROL_SELECT Then
            SetVerifyTraceJobPrm(i, j, 6, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_LINE_CONTROL_SELECT, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_LINE_CONTROL_SELECT, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_REPEAT_JOB <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_REPEAT_JOB Then
            SetVerifyTraceJobPrm(i, j, 7, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_REPEAT_JOB, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_REPEAT_JOB, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOOSING <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOOSING Then
            SetVerifyTraceJobPrm(i, j, 8, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOOSING, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOOSING, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOCKED <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOCKED Then
            SetVerifyTraceJobPrm(i, j, 9, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOCKED, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_TOOL_LOCKED, "0"), Pidx, 0)
        End If

        ' End position and position monitor are checked before the step loop. For one job they are
        ' reported ahead of any step differences, even though their codes are higher.
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_END_POSITION <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_END_POSITION Then
            SetVerifyTraceJobPrm(i, j, 16, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_END_POSITION, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_END_POSITION, "0"), Pidx, 0)
        End If
        If ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_POSITION_MONITOR <> FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_POSITION_MONITOR Then
            SetVerifyTraceJobPrm(i, j, 17, Format(FromPro.Spindle(i).TraceJobPara.Job(j).JOB01_POSITION_MONITOR, "0"), Format(ToPro.Spindle(i).TraceJobPara.Job(j).JOB01_POSITION_MONITOR, "0"), Pidx, 0)
        End If
        ' Trace jobs are compared over 63 steps, 0 through 62, against 30 for ordinary jobs. Every
        ' step in range is compared, whatever its contents.
        For ky = 0 To 62
            If ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_CH <> FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_CH Then
                ' Only the channel gets a text label. The tolerance and position values below are
                ' sent as bare numbers formatted with "0".
                F1 = "CHANNEL" & Format(FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_CH, "00")
                T1 = "CHANNEL" & Format(ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_CH, "00")
                SetVerifyTraceJobPrm(i, j, 10, F1, T1, Pidx, ky)
            End If
            If ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE1 <> FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE1 Then
                ' Each step field has its own From/To pair of locals, set immediately before its
                ' call. None of them holds anything the next field or step relies on.
                F2 = Format(FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE1, "0")
                T2 = Format(ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE1, "0")
                SetVerifyTraceJobPrm(i, j, 11, F2, T2, Pidx, ky)
            End If
            If ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE2 <> FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE2 Then
                F3 = Format(FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE2, "0")
                T3 = Format(ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_TOLERANCE2, "0")
                SetVerifyTraceJobPrm(i, j, 12, F3, T3, Pidx, ky)
            End If
            If ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_XPOS <> FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_XPOS Then
                ' X, Y and Z are checked independently. A step whose X and Y both changed yields
                ' two calls, code 13 and code 14, with the same ky.
                F4 = Format(FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_XPOS, "0")
                T4 = Format(ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_XPOS, "0")
                SetVerifyTraceJobPrm(i, j, 13, F4, T4, Pidx, ky)
            End If
            If ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_YPOS <> FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_YPOS Then
                F5 = Format(FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_YPOS, "0")
                T5 = Format(ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_YPOS, "0")
                SetVerifyTraceJobPrm(i, j, 14, F5, T5, Pidx, ky)
            End If
            If ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_ZPOS <> FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_ZPOS Then
                ' Z is the last field compared per step. For a given ky, calls arrive in code
                ' order 10 through 15.
                F6 = Format(FromPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_ZPOS, "0")
                T6 = Format(ToPro.Spindle(i).TraceJobPara.Job(j).JobStep(ky).JOB01_STEP01_ZPOS, "0")
                SetVerifyTraceJobPrm(i, j, 15, F6, T6, Pidx, ky)
            End If
        Next

    End Sub

End Module
