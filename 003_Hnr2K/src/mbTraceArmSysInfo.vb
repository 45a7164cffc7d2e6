''' <summary>
''' Reads trace-arm unit data from a controller: a ready input status, a serial number and a
''' software version packed as byte strings in input registers, and three coordinate offsets in
''' holding registers. ReadTraceArmSysInfo fills the shared pData image in three reads and then
''' takes a TraceArmSysInfoEntity snapshot of it. Only the offsets can be written, and
''' WriteTraceArmSysInfo copies them back and sends holding registers 240 to 242.
''' SetTraceArmZeroReset pulses coil 724 while COIL_LOCK is held, then waits for 724 to read off.
''' Each step that fails while the lock is held tries to turn the lock off before returning 0.
''' </summary>
Public Class mbTraceArmSysInfo
    Inherits mbStsCheck

    Private pTraceArmSysInfo As TraceArmSysInfoEntity
    Public LogMessage As String = ""

    Public Sub New(mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    Public Function ReadTraceArmSysInfo(id As Integer) As Integer
        'Trace Arm System Info
        Dim retVal As Integer
        ' Input status 197 is read alone. This call signals success with 1, while the two register
        ' reads below return the number of words read.
        retVal = Me.pMbHnr.ReadInputStsMulti(id, 197, 1)
        If retVal <> 1 Then
            LogMessage = "Fails to Trace Arm System Info input sts read. : id=" & id.ToString
            Return 0
        End If
        Dim len As Integer = 17
        ' The 17 words from 464 cover 464 to 477 for the serial number (14 words) and 478 to 480
        ' for the version (3 words).
        retVal = Me.pMbHnr.ReadInputRegMulti(id, 464, len)
        If retVal <> len Then
            LogMessage = "Fails to Trace Arm System Info input reg read. : id=" & id.ToString
            Return 0
        End If

        len = 3
        ' Holding registers 240, 241 and 242 hold the X, Y and Z offsets.
        retVal = Me.pMbHnr.ReadHoldingRegMulti(id, 240, len)
        If retVal <> len Then
            LogMessage = "Fails to Trace Arm System Info Holding Reg read. : id=" & id.ToString
            Return 0
        End If

        ' Replaces any earlier entity, so unsaved offset edits on the old one are lost.
        Me.pTraceArmSysInfo = New TraceArmSysInfoEntity(Me.pData)

        Return 1
    End Function
    Public Function Item() As TraceArmSysInfoEntity
        Return pTraceArmSysInfo
    End Function

    ''' <summary>
    ''' Sends only the three offsets and returns 1 or 0. pTraceArmSysInfo is set only by
    ''' ReadTraceArmSysInfo, so a successful read must come first.
    ''' </summary>
    Public Function WriteTraceArmSysInfo(ByVal id As Integer) As Integer

        Dim ret As Integer = 0
        ' If SetRegister fails, nothing is sent and 0 is returned without a log message.
        If id >= 0 And Me.pTraceArmSysInfo.SetRegister(Me.pData) Then
            Dim len As Integer = 3
            If Me.pMbHnr.WriteHoldingRegMulti(id, 240, len) Then
                ret = 1
            Else
                LogMessage = "Fails to Trace Arm System Info write. : id=" & id.ToString
                MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Trace Arm System Info write. : id=" & id.ToString)
            End If
        End If

        Return ret
    End Function

    Public Class TraceArmSysInfoEntity
        Private mTcuReady As Integer
        Private mTcuSerNo As String
        Private mTcuSoftVersion As String
        Private mTcuCoordOffsetX As Integer
        Private mTcuCoordOffsetY As Integer
        Private mTcuCoordOffsetZ As Integer

        Public ReadOnly Property TcuReady() As Integer
            Get
                Return Me.mTcuReady
            End Get
        End Property

        Public ReadOnly Property TcuSerNo() As String
            Get
                Return Me.mTcuSerNo
            End Get
        End Property

        Public ReadOnly Property TcuSoftVersion() As String
            Get
                Return Me.mTcuSoftVersion
            End Get
        End Property

        Public Property TcuCoordOffsetX() As Integer
            Get
                Return Me.mTcuCoordOffsetX
            End Get
            Set(ByVal value As Integer)
                Me.mTcuCoordOffsetX = value
            End Set
        End Property

        Public Property TcuCoordOffsetY() As Integer
            Get
                Return Me.mTcuCoordOffsetY
            End Get
            Set(ByVal value As Integer)
                Me.mTcuCoordOffsetY = value
            End Set
        End Property

        Public Property TcuCoordOffsetZ() As Integer
            Get
                Return Me.mTcuCoordOffsetZ
            End Get
            Set(ByVal value As Integer)
                Me.mTcuCoordOffsetZ = value
            End Set
        End Property

        Sub New(ByVal reg As Modbus.modMbRegister)
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Try
                Me.mTcuReady = reg.ISts(197).Value

                ' The 29-byte buffer holds up to 14 registers times 2 bytes, which is 28 bytes.
                ' Each register gives its high byte first, then its low byte.
                Dim strbytes(28) As Byte
                Dim len As Integer = 0
                For i As Integer = 0 To 13
                    ' A 0 or 255 byte ends the string. Each byte is checked on its own, so the
                    ' string can stop in the middle of a register. For example, words 0x4142 and
                    ' 0x4300 give bytes 41 42 43, so len is 3 and the result is "ABC".
                    If reg.IReg(464 + i).HiByte = 255 Or reg.IReg(464 + i).HiByte = 0 Then
                        Exit For
                    End If
                    strbytes(i * 2) = reg.IReg(464 + i).HiByte
                    len += 1

                    If reg.IReg(464 + i).LoByte = 255 Or reg.IReg(464 + i).LoByte = 0 Then
                        Exit For
                    End If
                    strbytes(i * 2 + 1) = reg.IReg(464 + i).LoByte
                    len += 1
                Next
                ' Trims the buffer to the bytes actually copied. If the first byte is a
                ' terminator, len stays 0 and the array becomes empty, which decodes to "".
                ReDim Preserve strbytes(len - 1)
                Me.mTcuSerNo = enc.GetString(strbytes)

                ' The version uses a 7-byte buffer, of which at most 6 bytes are filled from
                ' registers 478 to 480.
                ReDim strbytes(6)
                len = 0
                For i As Integer = 0 To 2
                    If reg.IReg(478 + i).HiByte = 255 Or reg.IReg(478 + i).HiByte = 0 Then
                        Exit For
                    End If
                    strbytes(i * 2) = reg.IReg(478 + i).HiByte
                    len += 1

                    If reg.IReg(478 + i).LoByte = 255 Or reg.IReg(478 + i).LoByte = 0 Then
                        Exit For
                    End If
                    strbytes(i * 2 + 1) = reg.IReg(478 + i).LoByte
                    len += 1
                Next
                ReDim Preserve strbytes(len - 1)
                Me.mTcuSoftVersion = enc.GetString(strbytes)

                ' Reads SValue rather than Value, so offsets keep their sign, and SetRegister
                ' writes them back the same way.
                Me.mTcuCoordOffsetX = reg.HReg(240).SValue
                Me.mTcuCoordOffsetY = reg.HReg(241).SValue
                Me.mTcuCoordOffsetZ = reg.HReg(242).SValue

            Catch ex As Exception
                ' On any exception both strings become "" and all offsets 0, while mTcuReady keeps
                ' whatever had been read before the failure.
                Me.mTcuSerNo = ""
                Me.mTcuSoftVersion = ""
                Me.mTcuCoordOffsetX = 0
                Me.mTcuCoordOffsetY = 0
                Me.mTcuCoordOffsetZ = 0
            End Try
        End Sub

        ''' <summary>
        ''' Copies only the three offsets; the ready flag, serial number and version are read-only
        ''' and are never written back.
        ''' </summary>
        Function SetRegister(ByVal reg As Modbus.modMbRegister) As Boolean
            Dim ret As Boolean
            Try
                reg.HReg(240).SValue = mTcuCoordOffsetX
                reg.HReg(241).SValue = mTcuCoordOffsetY
                reg.HReg(242).SValue = mTcuCoordOffsetZ
                ret = True
            Catch ex As Exception
                ret = False
            End Try
            Return ret
        End Function
    End Class
    ''' <summary>
    ''' Returns 1 only if every step succeeds and 0 at the first step that fails.
    ''' </summary>
    Public Function SetTraceArmZeroReset(id As Integer) As Integer

        'Global Lock ON
        If Me.WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If

        'TCU ゼロリセット指令 ON
        If Me.WriteCoilFlagOn(id, 724) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_ZERO_RESET")
            ' A failure from this step onward turns coil 83 off before returning.
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        'TCU ゼロリセット指令 OFF
        If Me.WriteCoilFlagOff(id, 724) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_ZERO_RESET")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        'Ack Wait
        If Me.WaitCoilFlagOff(id, 724) <> 1 Then
            ' Waits until coil 724 reads back off before the lock is released.
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_ZERO_RESET")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        'Global Lock OFF
        If Me.WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            ' If releasing the lock fails, nothing retries it, so COIL_LOCK may stay on while 0 is
            ' returned.
            Return 0
        End If
        Return 1
    End Function
End Class
