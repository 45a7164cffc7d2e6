Partial Class frmSocketTraySetup

    ''' <summary>
    ''' Request from the form to the monitor thread (ThreadReq).
    ''' </summary>
    Private Enum enmThReq
        NoRequest = 0
        SocketTrayMoniStart = 1
        SocketTrayMoniEnd = 2
        SocketTrayIoStop = 3
        IsError = -1
    End Enum

    ''' <summary>
    ''' State of the monitor timer (ThreadTimerMode): waiting for a read, reading, read done.
    ''' </summary>
    Private Enum enmTimerMode
        Checking = 0
        ReadData = 1
        ReadOk = 2
    End Enum

    ''' <summary>
    ''' IoStop written to the controller: off (normal work) or on (operator confirms).
    ''' </summary>
    Private Enum enmIoStop
        IoStopNw = 0
        IoStopSw = 1
    End Enum

End Class
