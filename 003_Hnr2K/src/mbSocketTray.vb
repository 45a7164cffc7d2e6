' Exchanges socket-tray data with a device through the inherited pMbHnr transport and pData
' register image. Parameters live in extended memory file 79 and are decoded into a
' SocketTrayParamEntity: channel, socket and position-selection tables plus 48 Shift_JIS names.
' Monitor data are LED coils and sensor inputs, mapped by a SocketTrayOutEntity. A read must come
' first, because ReadSocketTrayParam or ReadMonInfo records the device id in pID and the write
' methods refuse to run while it is -1. Item and ItemMoni return the held entities, so callers
' edit them in place and then call the matching write.
Imports System.Reflection

Public Class mbSocketTray
    Inherits mbStsCheck

    ''' <summary>
    ''' Only ReadSocketTrayParam builds this, so it stays Nothing until that read succeeds.
    ''' </summary>
    Private pSocketTrayParam As SocketTrayParamEntity
    Private pSocketTrayMonStatus As New SocketTrayOutEntity
    ''' <summary>
    ''' Holds the device id of the last successful ReadMonInfo or ReadSocketTrayParam, or -1 before
    ''' either succeeds. Both methods share it, so a monitor read on another id redirects a later
    ''' parameter write to that id.
    ''' </summary>
    Private pID As Integer = -1
    ''' <summary>
    ''' Set on some failures of ReadSocketTrayParam and WriteSocketTrayParam and never cleared here,
    ''' so it may hold text from an earlier call.
    ''' </summary>
    Public LogMessage As String = ""

    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    Public Function ReadIoStop(ByVal id As Integer) As Boolean
        ' A result of -1 from the transport counts as failure and leaves IoStop unchanged.
        Dim num As Integer = Me.pMbHnr.ReadCoilSingle(id, 102)
        If num = -1 Then Return False
        Me.pSocketTrayMonStatus.GetIoStop(Me.pData)
        Return True
    End Function

    Public Function WriteIoStop(ByVal id As Integer) As Boolean
        ' Copies the entity's IoStop into the coil image before sending, so change it through
        ' ItemMoni first.
        Me.pSocketTrayMonStatus.SetIoStop(Me.pData)
        Return Me.pMbHnr.WriteCoilSingle(id, 102)
    End Function

    Public Function ReadMonInfo(ByVal id As Integer) As Boolean
        ' pID is recorded only after both the coil and the input reads succeed.
        If ReadMonCoil(id) = Nothing Then Return False
        If ReadMonInput(id) = Nothing Then Return False
        Me.pSocketTrayMonStatus.GetRegister(Me.pData)
        Me.pID = id

        Return True
    End Function

    Private Function ReadMonCoil(ByVal id As Integer) As Boolean
        ' 127 coils from 1280 cover the red LEDs at 1280 to 1327 and the green ones at 1344 to
        ' 1391 in one request.
        Dim nQty As Integer = 127
        Dim nResult As Integer
        Dim startAddress As Integer = 1280
        nResult = Me.pMbHnr.ReadCoilMulti(id, startAddress, nQty)
        If nResult <> nQty Then Return False
        Return True
    End Function

    Private Function ReadMonInput(ByVal id As Integer) As Boolean
        Dim nQty As Integer = 127
        Dim nResult As Integer
        ' 127 inputs from 1152 cover the 48 sensor inputs at 1152 to 1199.
        Dim startAddress As Integer = 1152
        nResult = Me.pMbHnr.ReadInputStsMulti(id, startAddress, nQty)
        If nResult <> nQty Then Return False
        Return True
    End Function

    Public Function WriteMonInfo() As Boolean
        If Me.pID = -1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "NOT_READ")
            Return False
        End If
        ' Only the coil block is sent. SetRegister also copies sensor values into the input image,
        ' but this method never transmits them.
        If Me.pSocketTrayMonStatus.SetRegister(Me.pData) Then
            Dim nQty As Integer = 127
            Dim startAddress As Integer = 1280
            If Me.pMbHnr.WriteCoilMulti(Me.pID, startAddress, nQty) = False Then
                Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilMulti:COIL_STRAY_MON_LED_RED1")
                Return False
            End If
        End If
        Return True
    End Function

    Public Function ReadSocketTrayParam(ByVal id As Integer) As Integer
        ' Coil 352 must report off before reading. Any other result returns 0 with LogMessage set.
        If Me.WaitCoilFlagOff(id, 352) <> 1 Then
            Me.LogMessage = "While writing from a different. : id=" + id.ToString
            Return 0
        End If

        ' &H500 is 1280 words, which covers the names ending at &H3FF.
        Dim nQty As Integer = &H500
        Dim nresult As Integer
        Dim startAddress As Integer = 0
        nresult = Me.pMbHnr.ReadExtMemFileMulti(id, 79, startAddress, nQty)
        If nresult <> nQty Then
            Me.LogMessage = "Fails to Socket tray Parameter read. : id=" + id.ToString
            Return 0
        End If

        ' A new entity replaces the old one, so edits made through Item before this read are lost.
        Me.pSocketTrayParam = New SocketTrayParamEntity(Me.pData)
        Me.pID = id

        Return 1
    End Function

    Public Function Item() As SocketTrayParamEntity
        Return Me.pSocketTrayParam
    End Function

    Public Function ItemMoni() As SocketTrayOutEntity
        Return Me.pSocketTrayMonStatus
    End Function

    ''' <summary>
    ''' Returns -3 when nothing has been read, and the CheckFastenExecFlag result when that is not
    ''' 1. Returns 0 when a transfer or SetRegister fails and 1 on success. With writeFlash set,
    ''' coil 352 is also turned on after the file write.
    ''' </summary>
    Public Function WriteSocketTrayParam(ByVal ControllerType As mbHnr2K.Enum_ControllerType, _
                                         Optional ByVal writeFlash As Boolean = True) As Integer
        Dim ret As Integer = 0
        If Me.pID = -1 OrElse Me.pSocketTrayParam Is Nothing Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "NOT_READ")
            Return -3
        End If
        Dim result As Integer = Me.CheckFastenExecFlag(Me.pID, False)
        If result <> 1 Then
            Me.LogMessage = "During the tightening error."
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" + result.ToString)
            Return result
        End If
        If Me.pID >= 0 And Me.pSocketTrayParam.SetRegister(Me.pData) Then
            Dim nQty As Integer = &H500
            Dim startAddress As Integer = 0
            If Me.pMbHnr.WriteExtMemFileMulti(Me.pID, 79, startAddress, nQty) = False Then
                Me.LogMessage = "Fails to Socket tray Parameter write."
                Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF_CHANNEL_TBL_START")
                Return 0
            End If
            If writeFlash Then
                If Me.WriteCoilFlagOn(Me.pID, 352) <> 1 Then
                    Me.LogMessage = "Fails to Socket tray Parameter coil write."
                    Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SOCKET_TRAY_AREA")
                    Return 0
                End If
            End If

            ret = 1
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Runs a coil handshake on the given id: check the flag, set COIL_LOCK, wait for 352 off, set
    ''' 353, wait for 353 off, then clear the lock. Every failure after the lock is set clears it
    ''' again before returning 0. Neither pID nor the held entity is touched.
    ''' </summary>
    Public Function InitSocketTrayParam(ByVal id As Integer) As Integer

        Dim result As Integer = Me.CheckFastenExecFlag(id, False)
        If result <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" + result.ToString)
            Return result
        End If

        If Me.WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If

        If Me.WaitCoilFlagOff(id, 352) <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_WRITE_SYS_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If Me.WriteCoilFlagOn(id, 353) <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SOCKET_TRAY_AREA")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If Me.WaitCoilFlagOff(id, 353) <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_CLEAR_SOCKET_TRAY_AREA")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        If Me.WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            Return 0
        End If
        Return 1
    End Function


    ''' <summary>
    ''' Mirrors file 79. The channel table is at &amp;H00 to &amp;H2F, the socket table is 99 words
    ''' at &amp;H40 to &amp;HA2, and the position-selection table is at &amp;HC0 to &amp;HEF. The 48
    ''' names take 16 words each at &amp;H100 to &amp;H3FF. The indexers do no bounds checks.
    ''' </summary>
    Public Class SocketTrayParamEntity
        Private mChannelTable(47) As Integer
        Private mSocketTable(98) As Integer
        Private mSocketPosSelTable(47) As Integer
        Private mSocketName(47) As String

        Default Public Property ChannelTable(ByVal iNo As Integer) As Integer
            Get
                Return Me.mChannelTable(iNo)
            End Get
            Set(ByVal value As Integer)
                Me.mChannelTable(iNo) = value
            End Set
        End Property

        Public Property SocketTable(ByVal iNo As Integer) As Integer
            Get
                Return Me.mSocketTable(iNo)
            End Get
            Set(ByVal value As Integer)
                Me.mSocketTable(iNo) = value
            End Set
        End Property

        Public Property SocketPosSelTable(ByVal iNo As Integer) As Integer
            Get
                Return Me.mSocketPosSelTable(iNo)
            End Get
            Set(ByVal value As Integer)
                Me.mSocketPosSelTable(iNo) = value
            End Set
        End Property

        Public Property SocketName(ByVal iNo As Integer) As String
            Get
                Return Me.mSocketName(iNo)
            End Get
            Set(ByVal value As String)
                Me.mSocketName(iNo) = value
            End Set
        End Property

        Public Sub New(ByVal reg As Modbus.modMbRegister)
            Dim sjisText As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

            Dim startAddr As Integer = 79
            Try
                For iLoop As Integer = 0 To 47
                    Me.mChannelTable(iLoop) = reg.ExMF(startAddr, &H0 + iLoop).Value
                Next
                For iLoop As Integer = 0 To 98
                    Me.mSocketTable(iLoop) = reg.ExMF(startAddr, &H40 + iLoop).Value
                Next
                For iLoop As Integer = 0 To 47
                    Me.mSocketPosSelTable(iLoop) = reg.ExMF(startAddr, &HC0 + iLoop).Value
                Next
                For iLoop As Integer = 0 To 47
                    Dim length As Integer = 0
                    ' Each name owns 16 words, or 32 bytes, stored high byte first.
                    Dim begin As Integer = &H10 * iLoop
                    ' Sized for 33 bytes and trimmed below to the bytes kept.
                    Dim bytesBuff(16 * 2) As Byte
                    For idx As Integer = 0 To 15
                        ' A byte of &H00 or &HFF ends the name, whether it is the high or the low
                        ' byte. Words &H4142 and &H4300, for example, keep three bytes and stop at
                        ' the zero low byte.
                        If reg.ExMF(startAddr, &H100 + idx + begin).HiByte = &HFF Or _
                            reg.ExMF(startAddr, &H100 + idx + begin).HiByte = &H0 Then
                            Exit For
                        End If
                        bytesBuff(idx * 2) = reg.ExMF(startAddr, &H100 + idx + begin).HiByte
                        length += 1
                        If reg.ExMF(startAddr, &H100 + idx + begin).LoByte = &HFF Or _
                            reg.ExMF(startAddr, &H100 + idx + begin).LoByte = &H0 Then
                            Exit For
                        End If
                        bytesBuff(idx * 2 + 1) = reg.ExMF(startAddr, &H100 + idx + begin).LoByte
                        length += 1
                    Next
                    ' If the first byte ends the name, length is 0, the array becomes empty and
                    ' the name is an empty string.
                    ReDim Preserve bytesBuff(length - 1)
                    Me.mSocketName(iLoop) = sjisText.GetString(bytesBuff)
                Next
            Catch ex As Exception
                For iLoop As Integer = 0 To 47
                    Me.mChannelTable(iLoop) = 0
                Next
                For iLoop As Integer = 0 To 98
                    Me.mSocketTable(iLoop) = 0
                Next
                For iLoop As Integer = 0 To 47
                    Me.mSocketPosSelTable(iLoop) = 0
                Next
                For iLoop As Integer = 0 To 47
                    Me.mSocketName(iLoop) = ""
                Next
            End Try
        End Sub

        Friend Function SetRegister(ByVal reg As Modbus.modMbRegister) As Boolean
            Dim startAddr As Integer = 79
            Try
                For iLoop As Integer = 0 To 47
                    reg.ExMF(startAddr, &H0 + iLoop).Value = Me.mChannelTable(iLoop)
                Next
                For iLoop As Integer = 0 To 98
                    reg.ExMF(startAddr, &H40 + iLoop).Value = Me.mSocketTable(iLoop)
                Next
                For iLoop As Integer = 0 To 47
                    reg.ExMF(startAddr, &HC0 + iLoop).Value = Me.mSocketPosSelTable(iLoop)
                Next

                Dim sjisText As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                For iLoop As Integer = 0 To 47
                    ' Names longer than 32 bytes lose the excess. Shorter ones are padded with
                    ' zero bytes, because each word is cleared before its bytes are placed.
                    Dim bytesBuff() As Byte = sjisText.GetBytes(Me.mSocketName(iLoop))
                    Dim begin As Integer = &H10 * iLoop
                    For idx As Integer = 0 To 15
                        reg.ExMF(startAddr, &H100 + idx + begin).Value = 0
                        If idx * 2 < bytesBuff.Length Then reg.ExMF(startAddr, &H100 + idx + begin).HiByte = bytesBuff(idx * 2)
                        If idx * 2 + 1 < bytesBuff.Length Then reg.ExMF(startAddr, &H100 + idx + begin).LoByte = bytesBuff(idx * 2 + 1)
                    Next
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class


    ''' <summary>
    ''' Holds the IoStop coil plus 48 red LED, 48 green LED and 48 sensor values. Only the sensor
    ''' values are read-only to callers.
    ''' </summary>
    Public Class SocketTrayOutEntity

        Private mIoStop As Integer

        Private mSTrayMonLedRed(47) As Integer
        Private mSTrayMonLedGreen(47) As Integer
        Private mSTrayMonProximitySensor(47) As Integer

        Public Property IoStop() As Integer
            Get
                Return Me.mIoStop
            End Get
            Set(ByVal value As Integer)
                Me.mIoStop = value
            End Set
        End Property

        Default Public Property STrayMonLedRed(ByVal index As Integer) As Integer
            Get
                Return Me.mSTrayMonLedRed(index)
            End Get
            Set(ByVal value As Integer)
                Me.mSTrayMonLedRed(index) = value
            End Set
        End Property

        Public Property STrayMonLedGreen(ByVal index As Integer) As Integer
            Get
                Return Me.mSTrayMonLedGreen(index)
            End Get
            Set(ByVal Value As Integer)
                Me.mSTrayMonLedGreen(index) = Value
            End Set
        End Property

        Public ReadOnly Property STrayMonProximitySensor(ByVal index As Integer) As Integer
            Get
                Return Me.mSTrayMonProximitySensor(index)
            End Get
        End Property


        Public Sub New()
        End Sub

        Friend Function GetIoStop(ByVal reg As Modbus.modMbRegister) As Boolean
            Me.mIoStop = reg.Coil(102).Value
            Return True
        End Function

        Friend Function SetIoStop(ByVal reg As Modbus.modMbRegister) As Boolean
            reg.Coil(102).Value = Me.mIoStop
            Return True
        End Function

        Friend Function GetRegister(ByVal reg As Modbus.modMbRegister) As Boolean
            For iLoop As Integer = 0 To 47
                ' Tray position i maps to red coil 1280+i, green coil 1344+i and sensor input
                ' 1152+i.
                Me.mSTrayMonLedRed(iLoop) = reg.Coil(1280 + iLoop).Value
                Me.mSTrayMonLedGreen(iLoop) = reg.Coil(1344 + iLoop).Value
            Next
            For iLoop As Integer = 0 To 47
                Me.mSTrayMonProximitySensor(iLoop) = reg.ISts(1152 + iLoop).Value
            Next
            Return True
        End Function

        Friend Function SetRegister(ByVal reg As Modbus.modMbRegister) As Boolean
            For iLoop As Integer = 0 To 47
                reg.Coil(1280 + iLoop).Value = Me.mSTrayMonLedRed(iLoop)
                reg.Coil(1344 + iLoop).Value = Me.mSTrayMonLedGreen(iLoop)
            Next
            For iLoop As Integer = 0 To 47
                ' Sensor values are copied back into the input image, though WriteMonInfo sends
                ' only the coil range.
                reg.ISts(1152 + iLoop).Value = Me.mSTrayMonProximitySensor(iLoop)
            Next
            Return True
        End Function

    End Class

End Class
