''' <summary>
''' Each bitmap covers eight holding registers of 16 bits, so 128 bits per map. It is handled as a
''' string with 16 characters per register.
''' </summary>
Public Class mbChJobBitmap
    Inherits mbStsCheck

    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)

        MyBase.New(mbHnr, id)

    End Sub


    ''' <summary>
    ''' read HOLD_CHANNEL_BIT_MAP Holding Register
    ''' </summary>
    ''' <param name="id">Controller Address</param>
    ''' <param name="bit">not used</param>
    ''' <returns>bit string of the registers, empty on read error</returns>
    ''' <remarks></remarks>
    Public Function ReadChBitmap(ByVal id As Integer, ByVal bit As String) As String
        Dim retStr As String = ""

        Dim size As Integer = 8
        Dim ret As Integer
        Dim addr As Integer = 176
        ' The call returns the number of registers read. Only a full read of all eight fills
        ' retStr, so any failure returns an empty string and never a partial one.
        ret = pMbHnr.ReadHoldingRegMulti(id, addr, size)
        If ret = size Then
            For i = 0 To (size - 1)
                ' Register addr+i supplies characters i*16 to i*16+15. Register 176 gives the
                ' first 16.
                retStr += pData.HReg(addr + i).BitString
            Next i
        End If
        Return retStr
    End Function

    ''' <summary>
    ''' read HOLD_JOB_BIT_MAP Holding Register
    ''' </summary>
    ''' <param name="id">Controller Address</param>
    ''' <param name="bit">not used</param>
    ''' <returns>bit string of the registers, empty on read error</returns>
    ''' <remarks></remarks>
    Public Function ReadJobBitmap(ByVal id As Integer, ByVal bit As String) As String
        Dim retStr As String = ""

        Dim size As Integer = 8
        Dim ret As Integer
        Dim addr As Integer = 184
        ' Same layout as ReadChBitmap, over registers 184-191.
        ret = pMbHnr.ReadHoldingRegMulti(id, addr, size)
        If ret = size Then
            For i = 0 To (size - 1)
                retStr += pData.HReg(addr + i).BitString
            Next i
        End If
        Return retStr
    End Function

    ''' <summary>
    ''' read HOLD_TCU_JOB_BIT_MAP Holding Register
    ''' </summary>
    ''' <param name="id">Controller Address</param>
    ''' <param name="bit">not used</param>
    ''' <returns>bit string of the registers, empty on read error</returns>
    ''' <remarks></remarks>
    Public Function ReadTraceJobBitmap(ByVal id As Integer, ByVal bit As String) As String
        Dim retStr As String = ""

        Dim size As Integer = 8
        Dim ret As Integer
        Dim addr As Integer = 196
        ' Same layout as ReadChBitmap, over registers 196-203.
        ret = pMbHnr.ReadHoldingRegMulti(id, addr, size)
        If ret = size Then
            For i = 0 To (size - 1)
                retStr += pData.HReg(addr + i).BitString
            Next i
        End If
        Return retStr
    End Function

    ''' <summary>
    ''' write HOLD_CHANNEL_BIT_MAP Holding Register
    ''' </summary>
    ''' <param name="id">controler Address</param>
    ''' <param name="bit">write data</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks></remarks>
    Public Function WriteChBitmap(ByVal id As Integer, ByVal bit As String) As Integer
		' A write goes ahead only when the check returns 1. The read functions do not make this
		' check.
		Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

		Dim size As Integer = 8                                'HOLD_CHANNEL_BIT_MAP usage register .(0-7)
		Dim addr As Integer = 176                              '(176-183)
        ' Shorter input is padded on the right with '0' to 128 characters. For example, "101"
        ' becomes "101" followed by 125 zeros. Longer input keeps only its first 128 characters. A
        ' null string throws here.
        If bit.Length < (16 * size) Then
            bit = Left(bit & New String("0"c, 16 * size), 16 * size)
        End If
        For i = 0 To (size - 1)
            ' The registers are set in pData before the write call, which takes only id, address
            ' and count.
            pData.HReg(addr + i).BitString = bit.Substring(i * 16, 16)
        Next i
        If pMbHnr.WriteHoldingRegMulti(id, 176, size) = False Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteHoldingRegMulti:HOLD_CHANNEL_BIT_MAP")
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' write HOLD_JOB_BIT_MAP Holding Register
    ''' </summary>
    ''' <param name="id">controler Address</param>
    ''' <param name="bit">write data</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks></remarks>
    Public Function WriteJobBitmap(ByVal id As Integer, ByVal bit As String) As Integer
		Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

		Dim size As Integer = 8                                    'HOLD_JOB_BIT_MAP usage register .(0-7)
		Dim addr As Integer = 184                                  '(184-191)
        ' Same padding and split as WriteChBitmap, over registers 184-191.
        If bit.Length < (16 * size) Then
            bit = Left(bit & New String("0"c, 16 * size), 16 * size)
        End If
        For i = 0 To (size - 1)
            pData.HReg(addr + i).BitString = bit.Substring(i * 16, 16)
        Next i
        If pMbHnr.WriteHoldingRegMulti(id, 184, size) = False Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteHoldingRegMulti:HOLD_JOB_BIT_MAP")
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' write HOLD_TCU_JOB_BIT_MAP Holding Register
    ''' </summary>
    ''' <param name="id">controler Address</param>
    ''' <param name="bit">write data</param>
    ''' <returns>int code 1=Success,0=write error,other=FAARD error code</returns>
    ''' <remarks></remarks>
    Public Function WriteTraceJobBitmap(ByVal id As Integer, ByVal bit As String) As Integer
		Dim ret As Integer = CheckFastenExecFlag(id, False)
		If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

		Dim size As Integer = 8                                    'HOLD_TCU_JOB_BIT_MAP usage register .(0-7)
		Dim addr As Integer = 196                                  '(196-203)
        ' Same padding and split as WriteChBitmap, over registers 196-203.
        If bit.Length < (16 * size) Then
            bit = Left(bit & New String("0"c, 16 * size), 16 * size)
        End If
        For i = 0 To (size - 1)
            pData.HReg(addr + i).BitString = bit.Substring(i * 16, 16)
        Next i
        If pMbHnr.WriteHoldingRegMulti(id, addr, size) = False Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteHoldingRegMulti:HOLD_TCU_JOB_BIT_MAP")
            Return 0
        End If
        Return 1
    End Function

End Class
