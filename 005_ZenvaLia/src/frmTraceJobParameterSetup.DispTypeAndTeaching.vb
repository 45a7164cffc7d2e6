Partial Class frmTraceJobParameterSetup

    ''' <summary>
    ''' Who asks LoadForm to (re)fill the screen: the form's own Load or a program (channel)
    ''' parameter update.
    ''' </summary>
    Public Enum DispType
        LoadForm = 0
        CallUpdate = 1
    End Enum

    ''' <summary>
    ''' Teaching thread: checks that the trace arm is on and that the controller holds the job as
    ''' shown, starts teaching and follows the controller's step, copying each taught position
    ''' into wkTeachingJobPara, until the controller ends, the operator stops (threadTeachAbortReq)
    ''' or a read fails. threadTeachSts tells the timer how it ended.
    ''' </summary>
    Private Sub ThreadTeachingProc()
        Dim id As Integer = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        Dim ret As Integer
        Dim retcd As Integer
        Dim teach As New Hnr2K.mbTraceJobTeaching(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
        Dim started As DateTime = Now

        threadTeachSts = THREAD_TEACH_OK
        ret = CheckTraceArmEnable(retcd)
        If ret = -1 Then
            SetThreadSts(retcd)
            Exit Sub
        ElseIf ret = 0 Then
            threadTeachSts = THREAD_TEACH_TRACEARM_INVALID
            Exit Sub
        End If
        ret = CompareJobStepData(wkTeachingJobPara.Job(TeachJobNo - 1), retcd)
        If ret = -1 Then
            SetThreadSts(retcd)
            Exit Sub
        ElseIf ret = 0 Then
            threadTeachSts = THREAD_TEACH_UNMATCH
            Exit Sub
        End If

        CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceJobParameterSetup" & SIdx.ToString("00"))
        Try
            ret = teach.StartTeaching(id, bTeachJobContinue)
            If ret <> 1 Then
                SetThreadSts(ret)
                Exit Sub
            End If
            teach.SetTeachingJobNo(TeachJobNo)
            If TeachJobStepNo > 0 Then teach.SetTeachingStepNo(TeachJobStepNo)

            Do Until threadTeachAbortReq
                System.Threading.Thread.Sleep(100)
                ret = teach.ReadTeachingInfo(id)
                If ret <> 1 Then
                    SetThreadSts(ret)
                    Exit Do
                End If
                If teach.NowPositionNo >= 1 AndAlso teach.NowPositionNo <= 63 Then TeachJobStepNo = teach.NowPositionNo
                Dim stepIdx As Integer = TeachJobStepNo - 1
                If stepIdx >= 0 Then
                    With wkTeachingJobPara.Job(TeachJobNo - 1).JobStep(stepIdx)
                        .JOB01_STEP01_XPOS = CShort(teach.NowPosX)
                        .JOB01_STEP01_YPOS = CShort(teach.NowPosY)
                        .JOB01_STEP01_ZPOS = CShort(teach.NowPosZ)
                    End With
                    If teach.TeachingStepComp <> 0 Then
                        TeachingJobStepDataEntry(wkTeachingJobPara, TeachJobNo - 1, stepIdx)
                        teach.WriteTeachingStepCompAns(1)
                        If Not bTeachJobContinue Then Exit Do
                    End If
                End If
                If teach.TeachingComp <> 0 OrElse bTeachingEnd Then Exit Do
                If (Now - started).TotalMinutes > 10 Then
                    threadTeachSts = THREAD_TEACH_TIMEOUT
                    Exit Do
                End If
            Loop
            teach.EndTeaching()
        Finally
            ReleasePortBusy(GL_System.Project(PIdx), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the taught job step on the trace fastening monitor (its first free place).
    ''' </summary>
    Private Sub AssignTraceFasteninigMonitor(ByVal JobNo As Integer, ByVal StepNo As Integer)
        TraceArmFasteningMoniPosNoAdd(JobNo, StepNo, GL_System.Project(PIdx).Spindle(SIdx).TraceFastenMonitorData)
        GL_System.Project(PIdx).Spindle(SIdx).TraceFastenMonitorData.Update = 1
    End Sub

End Class
