''' <summary>
''' Reads and sets the controller clock through holding registers 256 to 258, one byte each for year
''' offset from 2000, month, day, hour, minute and second. Reading first pulses coil 290 and waits
''' for it to clear. Writing checks the fastening flag, sends the three registers and then sets coil
''' 291.
''' </summary>
Public Class mbDateTime
	Inherits mbStsCheck

	Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
		MyBase.New(mbHnr, id)
	End Sub

    ''' <summary>
    ''' read System Time.
    ''' </summary>
    ''' <param name="id">controller Address</param>
    ''' <returns>Read System Time / Read Err Return initiale Value</returns>
    ''' <remarks>Read HOLD_SYSTEM_DATE/HOLD_SYSTEM_TIME Holing Register</remarks>
    Public Function ReadDateTime(ByVal id As Integer) As System.DateTime
        Dim yy As Integer
        Dim mm As Integer
        Dim dd As Integer
        Dim hh As Integer
        Dim mn As Integer
        Dim ss As Integer
        Dim ret2 As Integer
        Dim retDateTime As New System.DateTime
        ' Nothing here is DateTime's default, 0001-01-01 00:00:00, which is returned for any coil,
        ' read or range failure, so callers detect failure by comparing against that value.
        retDateTime = Nothing
        ' AndAlso means the wait runs only if setting coil 290 succeeded; the registers are read
        ' only once the coil has returned to off.
        If WriteCoilFlagOn(id, 290) = 1 _
            AndAlso WaitCoilFlagOff(id, 290) = 1 Then
            Dim size As Integer = 3
            Dim addr As Integer = 256
            ret2 = pMbHnr.ReadHoldingRegMulti(id, addr, size)
            If ret2 = size Then
                ' The year byte is an offset from 2000, so a high byte of 24 gives 2024.
                yy = pData.HReg(256).HiByte + 2000
                dd = pData.HReg(256).LoByte
                mm = pData.HReg(257).HiByte
                hh = pData.HReg(257).LoByte
                mn = pData.HReg(258).HiByte
                ss = pData.HReg(258).LoByte
                Try
                    ' The month argument comes from dd, the low byte of 256, where WriteDateTime
                    ' stores the month, and the day from mm. Out-of-range bytes such as month 13
                    ' throw, and the catch returns the default value.
                    retDateTime = New System.DateTime(CInt(yy), CInt(dd), CInt(mm), CInt(hh), CInt(mn), CInt(ss))
                Catch ex As Exception
                    retDateTime = Nothing
                End Try
            End If
        End If
        Return retDateTime
    End Function

    ''' <summary>
    ''' write SysTime.
    ''' </summary>
    ''' <param name="id">controller Address</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks>Write HOLD_SYSTEM_DATE/HOLD_SYSTEM_TIME Holing Register</remarks>
    Public Function WriteDateTime(ByVal id As Integer, ByVal value As System.DateTime) As Integer
        Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

        ' CByte throws for years before 2000 or after 2255; that exception is not caught here and
        ' leaves before anything is sent.
        pData.HReg(256).HiByte = CByte(value.Year - 2000)
        pData.HReg(256).LoByte = CByte(value.Month)
        pData.HReg(257).HiByte = CByte(value.Day)
        pData.HReg(257).LoByte = CByte(value.Hour)
        pData.HReg(258).HiByte = CByte(value.Minute)
        pData.HReg(258).LoByte = CByte(value.Second)
        Dim size As Integer = 3
        Dim ret2 As Boolean
        ret2 = pMbHnr.WriteHoldingRegMulti(id, 256, size)
        If ret2 = False Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteHoldingRegMulti:Error")
            Return 0
        End If
        ' Coil 291 is set only after the register block is written, and it is not awaited, so a
        ' return of 1 means only that the coil write was accepted.
        ret = WriteCoilFlagOn(id, 291)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error")
            Return 0
        End If
        Return 1
    End Function
End Class
