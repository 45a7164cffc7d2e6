Public Class mbClrCrrAngTrq
	Inherits mbStsCheck

	Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
		MyBase.New(mbHnr, id)
	End Sub

    ''' <summary>
    ''' write COIL CLEAR_CURR_ANG Coil On
    ''' </summary>
    ''' <param name="id">controller address</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks></remarks>
	Public Function ClearCurrAng(ByVal id As Integer) As Integer
        ' Each clear is triggered by switching a coil on: 257 clears current angle and 258 clears
        ' peak torque. If the check fails, the coil is never written and the check's code is
        ' returned.
        Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If
        ret = WriteCoilFlagOn(id, 257)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error" & ret.ToString)
            Return ret
        End If
        Return 1
    End Function

    ''' <summary>
    ''' write COIL CLEAR_PEEK_TRQ Coil On
    ''' </summary>
    ''' <param name="id">controller address</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks></remarks>
    Public Function ClearPeekTrq(ByVal id As Integer) As Integer
        Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If
        ' Coil 258 clears peak torque. A code other than 1 from the coil write is passed back as
        ' is.
        ret = WriteCoilFlagOn(id, 258)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error" & ret.ToString)
            Return ret
        End If
        Return 1
    End Function

End Class
