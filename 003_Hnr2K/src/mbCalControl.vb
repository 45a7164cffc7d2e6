Public Class mbCalControl
	Inherits mbStsCheck

	Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
		MyBase.New(mbHnr, id)
	End Sub

    ''' <summary>
    ''' write COIL TIGHTEN_CAL_ON Coil On
    ''' </summary>
    ''' <param name="id">controller address</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks></remarks>
    Public Function WriteCalOn(ByVal id As Integer) As Integer
        ' The fastening-state check runs before any coil write. A code other than 1 is returned
        ' unchanged, so callers get the controller's own code rather than 0.
        Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If
        ' Calibration is started by switching coil 259 on. The coil is not switched back off here.
        ret = WriteCoilFlagOn(id, 259)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error" & ret.ToString)
            Return ret
        End If
        Return 1
    End Function

    ''' <summary>
    ''' write COIL TIGHTEN_CAL_OFF Coil On
    ''' </summary>
    ''' <param name="id">controller address</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks></remarks>
	Public Function WriteCalOff(ByVal id As Integer) As Integer

        Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If
        ' Calibration off has its own coil, 260, which is switched on. This does not switch coil
        ' 259 off.
        ret = WriteCoilFlagOn(id, 260)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error" & ret.ToString)
            Return ret
        End If
        Return 1
	End Function

End Class
