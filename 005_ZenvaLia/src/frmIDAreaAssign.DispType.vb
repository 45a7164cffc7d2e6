Partial Class frmIDAreaAssign

    ''' <summary>
    ''' Who asks LoadForm to (re)fill the screen: the form's own Load, a program (channel)
    ''' parameter update, or a job change (CALL_FORM / CALL_DISP_PRO_PARA / CALL_DISP_JOB).
    ''' </summary>
    Public Enum DispType
        LoadForm = 0
        CallUpdate = 1
        JobChange = 3
    End Enum

End Class
