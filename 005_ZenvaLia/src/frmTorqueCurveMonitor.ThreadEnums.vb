Partial Class frmTorqueCurveMonitor

    ''' <summary>GL_ThreadSw: 0 = stop, 1 = run.</summary>
    Private Enum enThreadSw
        ThreadDisable = 0
        ThreadEnable = 1
    End Enum

    ''' <summary>
    ''' Request from the timer to the monitor thread, and the thread's answer (ThreadReq).
    ''' </summary>
    Private Enum enThreadReq
        NOREQ = 0
        CHECK4CHANGE = 1
        CHECK4NOCHANGE = 2
        NEXTSPINDLE = 3
        RESULTRECVCHANGE = 4
        RESULTRECVERROR = 5
    End Enum

    ''' <summary>ThreadTimerMode: ThreadReset when no read is under way.</summary>
    Private Enum enThreadStatus
        ThreadReset = 0
        ThreadRunning = 1
    End Enum

    ''' <summary>Result of a curve read: RcvNothing when the controller gave no reply.</summary>
    Private Enum enFunctionCode
        RcvNothing = -1
    End Enum

    ''' <summary>Job number of a result that was not run from a job.</summary>
    Private Enum enSheetRowType
        Job = 0
    End Enum

    ''' <summary>DC_SAVE_SW: 0 saves every curve, 1 only failed ones.</summary>
    Private Enum enSaveSw
        All = 0
        NgOnly = 1
    End Enum

    ''' <summary>DataType of the curve shown: 0 = step control, FINISHED_DATA = a read file.</summary>
    Private Enum enWorkingFormat
        STEP_CONTROL = 0
        FINISHED_DATA = 1
    End Enum

End Class
