' Wraps four byte transports (a serial port, a TCP client socket, a TCP listener socket, and a USB
' device driven through D2XX_Unit_NET calls) behind one open/close/get/put interface, chosen by
' the mode number passed to PortOpen and kept in portKind. Serial and socket receive events,
' including the separate UDP receiver, append bytes through common_DataArrival into one linear
' buffer. GetData drains that buffer by advancing a read index toward the write index and resets
' it once they meet; the USB mode reads straight from the device queue instead. PortOpen copies
' the text boxes into the port objects unless fromThread is set, so the Set...Param calls must
' come before it. Blocking waits poll with Thread.Sleep and Application.DoEvents on the calling
' thread, and Log and Dump write timestamped text to a TextBox.
Imports System.Threading
Imports Winsock

Public Class frmByteComm
    ''' <summary>
    ''' Used only by Dump, to render printable bytes in the text column of a hex dump.
    ''' </summary>
    Private Const COMM_ENCODING As String = "shift_jis"
    ''' <summary>
    ''' Mode numbers accepted by PortOpen and stored in portKind; portKind stays 0 until PortOpen
    ''' first runs.
    ''' </summary>
    Public Const MODE_SERIAL = 1
    Public Const MODE_TCP_CLIENT = 2
    Public Const MODE_TCP_LISTENER = 3
    Public Const MODE_USB_FTDI = 4
    Private portKind As Integer = 0
    ''' <summary>
    ''' Milliseconds that waitConnect and waitClose poll before giving up (10 s).
    ''' </summary>
    Private Const CONNECT_TIMER As Integer = 10000
    Private Const RCVBUF_SIZE As Integer = 1024    ' BUFFER SITE FOR PHISICAL DATA RECEIVE BUFFER
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 1025 bytes, but common_DataArrival stops at
    ''' index RCVBUF_SIZE, so only 1024 are ever filled.
    ''' </summary>
    Private rcvBuff(RCVBUF_SIZE) As Byte
    ''' <summary>
    ''' rcvRP is the next byte GetData hands out and rcvWP the next free slot, so rcvWP - rcvRP is
    ''' the unread count; both only grow until ClearBuf sets them back to 0.
    ''' </summary>
    Private rcvRP, rcvWP As Integer
    ' Held while received bytes are stored and while the buffer is reset, so no byte lands between
    ' an emptiness check and the reset, or in the replaced array
    Private rcvLock As New Object
    ''' <summary>
    ''' Read only by GetPortStatus, as the threshold the UDP receiver's local port must exceed.
    ''' </summary>
    Private pBasePort As Integer
    ''' <summary>
    ''' Reset to empty at the start of each PortOpen branch and filled with a readable reason when
    ''' opening fails.
    ''' </summary>
    Public OpenErrorMsg As String = ""

    ''' <summary>
    ''' True while an external TextBox receives the log; Log and Dump then ignore the enable check
    ''' boxes and the log-size field.
    ''' </summary>
    Private _forceLogging As Boolean = False
    Private _logBuff As TextBox

    ''' <summary>
    ''' Assigning Nothing returns logging to the form's own txtLog and puts it back under the
    ''' control of the check boxes.
    ''' </summary>
    Public Property LogBuff() As TextBox
        Get
            Return _logBuff
        End Get
        Set(ByVal value As TextBox)
            If value Is Nothing Then
                _logBuff = txtLog
                _forceLogging = False
            Else
                _logBuff = value
                _forceLogging = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The form is shown here only if the designer left ShowInTaskbar on; the log target defaults
    ''' to txtLog.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出し後で初期化を追加します。

        If Me.ShowInTaskbar = True Then
            Me.Show()
        End If
        _logBuff = txtLog

    End Sub
    ''' <summary>
    ''' The parameterless constructor runs first, then ShowInTaskbar is replaced by dbgForm and the
    ''' form is shown when it is True.
    ''' </summary>
    Public Sub New(ByVal dbgForm As Boolean)

        Me.New()
        Me.ShowInTaskbar = dbgForm
        If Me.ShowInTaskbar = True Then
            Me.Show()
        End If
    End Sub
    ''' <summary>
    ''' Only fills the UI fields; SetSerialParam parses them later, when PortOpen runs without
    ''' fromThread.
    ''' </summary>
    Public Sub SetSerPortParam(ByVal PortName As String, ByVal BaudRate As String,
                                             ByVal Parity As String, ByVal DataBits As String, ByVal StopBits As String, Optional Dtr As Boolean = False, Optional Rts As Boolean = False)

        txtPortName.Text = PortName
        txtBaudRate.Text = BaudRate
        txtParity.Text = Parity
        txtDataBits.Text = DataBits
        txtStopBits.Text = StopBits
        chkDTR.Checked = Dtr
        chkRTS.Checked = Rts
    End Sub
    Public Sub SetTcpPortParam(ByVal IPAddr As String, ByVal PortNo As String, Optional ByVal BasePort As Integer = 6565)

        Dim parts As String() = IPAddr.Split(New Char() {"."c})
        If String.IsNullOrEmpty(IPAddr) OrElse parts.Length > 1 Then
            Dim value As Byte = 0
            For Each str As String In parts
                If String.IsNullOrEmpty(str) Then Exit Sub
                If Not Byte.TryParse(str, value) Then Exit Sub
            Next
            If value = 0 Then IPAddr = ""
        End If
        txtIPAddr.Text = IPAddr
        txtPortNo.Text = PortNo
        pBasePort = BasePort

    End Sub
    ''' <summary>
    ''' The receiver is closed first and reopened only for a positive port, so 0 leaves UDP
    ''' reception off.
    ''' </summary>
    Public Sub SetUdpLocalPort(ByVal port As Integer)

        wskUdpR.Close()
        wskUdpR.LocalPort = port
        If port > 0 Then
            wskUdpR.Listen(port)
        End If

    End Sub
    ''' <summary>
    ''' PortOpen's USB branch overwrites this field with 1 to 31 while it scans, replacing what is
    ''' set here.
    ''' </summary>
    Public Sub SetUsbPortParam(ByVal index As String)

        txtUsbIdx.Text = index

    End Sub

    ''' <summary>
    ''' Returns True when the port opened or was already open. fromThread skips every UI access
    ''' (radio buttons, caption, parameter copy, EnableControl), so the port objects keep whatever
    ''' settings they already have. A mode matching no branch, or a client socket neither Closed nor
    ''' Connected, returns False but still disables the controls.
    ''' </summary>
    Public Function PortOpen(ByVal portKind As Integer, Optional ByVal fromThread As Boolean = False) As Boolean

        PortOpen = False
        Me.portKind = portKind

        If Me.portKind = MODE_SERIAL Then ' serial
            OpenErrorMsg = ""

            If Not fromThread Then rdoMode1.Checked = True
            If Not fromThread Then Me.Text = rdoMode1.Text

            ' ClearBuf runs after portKind is set, so it empties the software buffer rather than
            ' purging the USB queues.
            If serPort.IsOpen = False Then
                ClearBuf()
                Try
                    If Not fromThread Then SetSerialParam()
                    serPort.Open()
                    PortOpen = True
                    Log(serPort.GetType().Name + " Opened")
                Catch ex As Exception
                    PortOpen = False
                    OpenErrorMsg = serPort.GetType().Name + " Open Error(" + ex.Message + ")"
                    Log(OpenErrorMsg)
                    Exit Function
                End Try
            Else
                PortOpen = True
            End If

        ElseIf Me.portKind = MODE_TCP_CLIENT Then ' TCP Client
            OpenErrorMsg = ""

            If Not fromThread Then rdoMode2.Checked = True
            If Not fromThread Then Me.Text = rdoMode2.Text
            If wskClient.State = WinsockStates.Closed Then
                ClearBuf()
                If Not fromThread Then SetSocketParam()
                wskClient.Connect()
                ' Connect only starts the attempt; waitConnect polls up to CONNECT_TIMER for the
                ' Connected state.
                PortOpen = waitConnect()
                If Not PortOpen Then
                    OpenErrorMsg = wskClient.GetType().Name + " Can't Connect to " + txtIPAddr.Text
                    Log(OpenErrorMsg)
                    Exit Function
                End If
            ElseIf wskClient.State = WinsockStates.Connected Then
                PortOpen = True
            End If

        ElseIf Me.portKind = MODE_TCP_LISTENER Then ' TCP Listener
            OpenErrorMsg = ""

            If Not fromThread Then rdoMode3.Checked = True
            If Not fromThread Then Me.Text = rdoMode3.Text
            If wskListen.State = WinsockStates.Closed Then
                ClearBuf()
                If Not fromThread Then SetSocketParam()
                ' Success is reported as soon as listening starts; GetPortStatus gives 2, not 1,
                ' until a client is accepted.
                wskListen.Listen()
                PortOpen = True
            ElseIf wskListen.State = WinsockStates.Connected Then
                PortOpen = True
            End If

        ElseIf Me.portKind = MODE_USB_FTDI Then
            OpenErrorMsg = ""

            If Not fromThread Then rdoMode4.Checked = True
            If Not fromThread Then Me.Text = rdoMode4.Text
            If FT_Handle = 0 Then
                ' Tries device indices 0 to 30 in order: at i = 0 the field shows "1", index
                ' becomes 1, then 1 - 1 = 0. The first index that opens ends the loop, each
                ' failure is logged, and an exception from the open call aborts the whole scan.
                For i As Integer = 0 To 30
                    SetUsbPortParam((i + 1).ToString)
                    Dim index As Integer = i + 1
                    If Not fromThread Then
                        Integer.TryParse(txtUsbIdx.Text, index)
                    End If
                    index -= 1

                    Try
                        FT_Status = D2XX_Unit_NET.FT_OpenByIndex(index, FT_Handle)
                    Catch ex As Exception
                        PortOpen = False
                        OpenErrorMsg = "USB" + txtUsbIdx.Text + " Open Error"
                        Log(OpenErrorMsg)
                        Exit Function
                    End Try

                    If FT_Status = 0 And FT_Handle <> 0 Then
                        ClearBuf()
                        PortOpen = True
                        Log("USB" + txtUsbIdx.Text + " Opened")
                        Exit For
                    End If
                    PortOpen = False

                    OpenErrorMsg = "USB" + txtUsbIdx.Text + " Open Error"
                    Log(OpenErrorMsg)
                Next
                ' Reached after all 31 indices failed; the last index's error text stays in
                ' OpenErrorMsg.
                If Not PortOpen Then Exit Function
            Else
                PortOpen = True
            End If


        End If

        ' The connection settings are locked only after a successful open or an already-open port.
        If Not fromThread Then EnableControl(False)
    End Function
    ''' <summary>
    ''' Acts on the transport picked by the last PortOpen; it also runs from wskWinsock_StateChanged
    ''' whenever a socket reaches Closed.
    ''' </summary>
    Public Sub PortClose()

        If portKind = MODE_SERIAL Then ' serial
            If serPort.IsOpen Then
                Try
                    ' Each discard loop repeats until the driver reports zero pending bytes,
                    ' pumping messages between tries.
                    While serPort.BytesToWrite > 0        ' push out remain data in Tx buffer
                        serPort.DiscardOutBuffer()
                        Application.DoEvents()
                    End While
                    While serPort.BytesToRead > 0        ' clear and discard remain data in Rx buffer
                        serPort.DiscardInBuffer()
                        Application.DoEvents()
                    End While

                Catch ex As Exception
                    Log(serPort.GetType().Name + " Close Error=" + ex.Message)
                End Try

                ' 0 To 10 is 11 passes of 50 ms, about 550 ms of settling before and again after
                ' Close.
                For i As Integer = 0 To 10
                    Application.DoEvents()
                    Thread.Sleep(50)
                Next

                serPort.Close()

                For i As Integer = 0 To 10
                    Application.DoEvents()
                    Thread.Sleep(50)
                Next

                Log(serPort.GetType().Name + " Closed")
            End If
        ElseIf portKind = MODE_TCP_CLIENT Then ' TCP Client
            If wskClient.State <> WinsockStates.Closing And _
                wskClient.State <> WinsockStates.Closed Then
                wskClient.Close()
                ' waitClose returns after Closed or 10 s; its result is not checked, so controls
                ' are re-enabled either way.
                waitClose(wskClient)
            End If
        ElseIf portKind = MODE_TCP_LISTENER Then ' TCP Listener
            If wskListen.State <> WinsockStates.Closing And _
                wskListen.State <> WinsockStates.Closed Then
                wskListen.Close()
                waitClose(wskListen)
            End If
        ElseIf portKind = MODE_USB_FTDI Then
            If FT_Handle <> 0 Then
                FT_Status = D2XX_Unit_NET.FT_Close(FT_Handle)
                FT_Handle = 0
                Log("USB" + txtUsbIdx.Text + " Closed")
            End If

        End If

        EnableControl(True)
    End Sub

    ''' <summary>
    ''' Returns 1 for open or connected, 0 for closed, 2 for a socket in any other state. When no
    ''' branch matches, the function returns the Integer default 0.
    ''' </summary>
    Public Function GetPortStatus() As Integer

        ' portKind 0 means PortOpen has never run. The UDP receiver then counts as open only when
        ' its local port is above pBasePort, the base port given to SetTcpPortParam (0 until that
        ' call).
        If portKind = 0 And wskUdpR.LocalPort > pBasePort Then
            GetPortStatus = 1
        ElseIf portKind = MODE_SERIAL Then ' serial
            If serPort.IsOpen = True Then
                GetPortStatus = 1
            Else
                GetPortStatus = 0
            End If
        ElseIf portKind = MODE_TCP_CLIENT Then ' TCP Client
            If wskClient.State = WinsockStates.Closing Or _
                wskClient.State = WinsockStates.Closed Then
                GetPortStatus = 0
            ElseIf wskClient.State = WinsockStates.Connected Then
                GetPortStatus = 1
            Else
                GetPortStatus = 2
            End If
        ElseIf portKind = MODE_TCP_LISTENER Then ' TCP Listener
            If wskListen.State = WinsockStates.Closing Or _
                wskListen.State = WinsockStates.Closed Then
                GetPortStatus = 0
            ElseIf wskListen.State = WinsockStates.Connected Then
                GetPortStatus = 1
            Else
                GetPortStatus = 2
            End If
        ElseIf portKind = MODE_USB_FTDI Then
            If FT_Handle <> 0 Then
                GetPortStatus = 1
            Else
                GetPortStatus = 0
            End If
        End If
    End Function

    ''' <summary>
    ''' USB mode purges the device's receive and transmit queues. Other modes replace the array and
    ''' zero both indices; GetData calls this while already holding rcvLock, which is allowed
    ''' because SyncLock can be re-entered by the same thread.
    ''' </summary>
    Public Sub ClearBuf()

        If portKind = MODE_USB_FTDI Then
            FT_Status = D2XX_Unit_NET.FT_Purge(FT_Handle, D2XX_Unit_NET.FT_PURGE_RX)
            FT_RxQ_Bytes = 0
            FT_Status = D2XX_Unit_NET.FT_Purge(FT_Handle, D2XX_Unit_NET.FT_PURGE_TX)
            FT_TxQ_Bytes = 0
        Else
            SyncLock rcvLock
                ReDim rcvBuff(RCVBUF_SIZE)
                Interlocked.Exchange(rcvRP, 0)
                Interlocked.Exchange(rcvWP, 0)
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Waits until intLen bytes are available, copies them into bytBuf from intOffset and returns
    ''' the count, or -1 when the port is not open or the timeout passes; on timeout the buffered
    ''' bytes stay for the next call. intLen 0 takes whatever is buffered now: with rcvRP 4 and
    ''' rcvWP 10 it asks for 6 bytes.
    ''' </summary>
    Public Function GetData(ByRef bytBuf() As Byte, ByVal intLen As Integer, Optional ByVal intTimeout As Integer = 1000, Optional ByVal intOffset As Integer = 0) As Integer

        Dim pDT As DateTime
        Dim pDD As DateTime
        Dim intRcvLen As Integer = -1
        Dim icnt As Integer

        If GetPortStatus() <> 1 Then
            ClearBuf()
            GoTo e
        End If


        ' While the wait box is checked, reception is held in 1 s steps and the timeout clock has
        ' not started yet.
        While chkWait.Checked = True
            Thread.Sleep(1000)    ' STOP RECEIVE
            Application.DoEvents()
        End While

        ' With an empty buffer this gives 0, which the loop below satisfies at once, so the call
        ' returns 0.
        If intLen = 0 Then intLen = rcvWP - rcvRP

        pDT = DateTime.Now
        pDD = pDT.AddMilliseconds(intTimeout)
        ' Polls every 20 ms; in USB mode the device queue count is checked before the software
        ' buffer.
        While True
            If portKind = MODE_USB_FTDI Then
                FT_Status = D2XX_Unit_NET.FT_GetStatus(FT_Handle, FT_RxQ_Bytes, FT_TxQ_Bytes, FT_EventStatus)
                If FT_RxQ_Bytes >= intLen Then
                    Exit While
                End If
            End If
            If rcvWP - rcvRP >= intLen Then
                Exit While
            End If
            pDT = DateTime.Now
            ' Status 2 (a listener with no client) also ends the wait with -1.
            If GetPortStatus() <> 1 Or pDT > pDD Then GoTo e
            Thread.Sleep(20)
            Application.DoEvents()

        End While
        intRcvLen = 0
        For i As Integer = 0 To intLen - 1
            If portKind = MODE_USB_FTDI Then
                ' One driver read fetches all intLen bytes at once and the loop ends; the result
                ' is counted as intLen.
                FT_Status = D2XX_Unit_NET.FT_Read_Bytes(FT_Handle, bytBuf(intOffset + i), intLen, icnt)
                intRcvLen += intLen
                Exit For
            Else
                ' Bytes that do not fit in bytBuf are left unread, so rcvRP stays below rcvWP and
                ' the buffer is not purged below.
                If intOffset + i < bytBuf.Length And rcvRP < rcvWP Then
                    bytBuf(intOffset + i) = rcvBuff(rcvRP)
                    intRcvLen += 1
                    Interlocked.Increment(rcvRP)
                End If
            End If
        Next
        ' PURGE RCV BUF, IF BUF BECOME EMPTY
        SyncLock rcvLock
            ' The buffer is reset only when fully drained; the USB queues are purged only when the
            ' request equalled the queue count seen in the last poll.
            If portKind <> MODE_USB_FTDI And rcvRP = rcvWP Then
                ClearBuf()
            ElseIf portKind = MODE_USB_FTDI And intLen = FT_RxQ_Bytes Then
                ClearBuf()
            End If
        End SyncLock
e:

        Return intRcvLen

    End Function

    ''' <summary>
    ''' Copies the first intLen bytes (bytBuf must hold at least that many) and sends them on the
    ''' current transport. True means the port was open and the send call returned; in USB mode it
    ''' is True whatever FT_Status holds, and the log shows the driver's written count. intLen 0
    ''' sends an empty array.
    ''' </summary>
    Public Function PutData(ByVal bytBuf() As Byte, ByVal intLen As Integer) As Boolean


        Dim bytCopyBuf(intLen - 1) As Byte
        Dim i, byteswritten As Integer
        For i = 0 To intLen - 1
            bytCopyBuf(i) = bytBuf(i)
        Next

        PutData = False

        If portKind = MODE_SERIAL Then ' serial
            If serPort.IsOpen = True Then
                serPort.Write(bytCopyBuf, 0, intLen)
                PutData = True
                Log(serPort.GetType().Name + " " + CStr(intLen) + " Bytes Sent")
                Dump(serPort, bytCopyBuf)
            Else
                Log(serPort.GetType().Name + " Not Opened")
            End If
        ElseIf portKind = MODE_TCP_CLIENT Then ' TCP Client
            If wskClient.State = WinsockStates.Connected Then
                wskClient.Send(bytCopyBuf)
                PutData = True
                Log(wskClient.GetType().Name + " " + CStr(intLen) + " Bytes Sent")
                Dump(wskClient, bytCopyBuf)
            Else
                Log(wskClient.GetType().Name + " Not Connected")
            End If
        ElseIf portKind = MODE_TCP_LISTENER Then ' TCP Listener
            If wskListen.State = WinsockStates.Connected Then
                wskListen.Send(bytCopyBuf)
                PutData = True
                Log(wskListen.GetType().Name + " " + CStr(intLen) + " Bytes Sent")
                Dump(wskListen, bytCopyBuf)
            Else
                Log(wskListen.GetType().Name + " Not Connected")
            End If
        ElseIf portKind = MODE_USB_FTDI Then
            If FT_Handle <> 0 Then
                byteswritten = 0
                FT_Status = D2XX_Unit_NET.FT_Write(FT_Handle, bytCopyBuf, intLen, byteswritten)
                PutData = True
                Log("USB" + txtUsbIdx.Text + " " + CStr(byteswritten) + " Bytes Sent")
                Dump("USB" + txtUsbIdx.Text, bytCopyBuf)
            Else
                Log("USB" + txtUsbIdx.Text + " Not Opened")
            End If
        End If
    End Function

    Public Function PutDataUdp(ByVal port As Integer, ByVal bytBuf() As Byte, ByVal intLen As Integer) As Boolean

        Dim bytCopyBuf(intLen - 1) As Byte
        Dim i As Integer

        For i = 0 To intLen - 1
            bytCopyBuf(i) = bytBuf(i)
        Next
        ' Only the remote port is set here; the destination host comes from whatever wskUdpS
        ' already holds. The result is True whenever Send does not throw.
        wskUdpS.RemotePort = port
        wskUdpS.Send(bytCopyBuf)
        Log(wskUdpS.GetType().Name + " " + CStr(intLen) + " Bytes Sent")
        Dump(wskUdpS, bytCopyBuf)

        PutDataUdp = True
    End Function
    ''' <summary>
    ''' Runs only while the port is closed. Non-numeric baud rate or data bits make CType throw,
    ''' which PortOpen catches and reports as an open error.
    ''' </summary>
    Private Sub SetSerialParam()

        If (serPort.IsOpen) Then Exit Sub
        serPort.PortName = txtPortName.Text
        serPort.BaudRate = CType(txtBaudRate.Text, Integer)
        ' Only the first letter counts (E, O, anything else None). An empty field throws from
        ' Substring, and PortOpen fails with an open error.
        Select Case txtParity.Text.Substring(0, 1).ToUpper
            Case "E"
                serPort.Parity = IO.Ports.Parity.Even
            Case "O"
                serPort.Parity = IO.Ports.Parity.Odd
            Case Else
                serPort.Parity = IO.Ports.Parity.None
        End Select
        serPort.DataBits = CType(txtDataBits.Text, Integer)

        ' Only the exact strings "1", "1.5" and "2" are recognised. Anything else becomes
        ' StopBits.None, which SerialPort rejects, so PortOpen fails with an open error.
        Select Case txtStopBits.Text
            Case "1"
                serPort.StopBits = IO.Ports.StopBits.One
            Case "1.5"
                serPort.StopBits = IO.Ports.StopBits.OnePointFive
            Case "2"
                serPort.StopBits = IO.Ports.StopBits.Two
            Case Else
                serPort.StopBits = IO.Ports.StopBits.None
        End Select
        serPort.DtrEnable = chkDTR.Checked
        serPort.RtsEnable = chkRTS.Checked

    End Sub
    ''' <summary>
    ''' Both sockets get the same number as local and remote port; nothing changes while either
    ''' socket is not Closed.
    ''' </summary>
    Private Sub SetSocketParam()

        If wskListen.State <> WinsockStates.Closed _
            Or wskClient.State <> WinsockStates.Closed Then Exit Sub
        wskListen.RemoteServer = txtIPAddr.Text
        wskListen.RemotePort = CInt(txtPortNo.Text)
        wskListen.LocalPort = CInt(txtPortNo.Text)
        wskClient.RemoteServer = txtIPAddr.Text
        wskClient.RemotePort = CInt(txtPortNo.Text)
        wskClient.LocalPort = CInt(txtPortNo.Text)

    End Sub
    ''' <summary>
    ''' Polls every 200 ms for up to CONNECT_TIMER, pumping messages so socket events can run
    ''' meanwhile.
    ''' </summary>
    Private Function waitConnect() As Boolean

        Dim pDD As DateTime
        Dim pDT As DateTime
        pDT = DateTime.Now
        pDD = pDT.AddMilliseconds(CONNECT_TIMER)  ' SET TIMEOUT
        While True
            If wskClient.State = WinsockStates.Connected Then
                Exit While
            End If
            pDT = DateTime.Now
            If pDT > pDD Then
                Return False
            End If
            Thread.Sleep(200)
            Application.DoEvents()
        End While

        Return True
    End Function
    ''' <summary>
    ''' Same polling as waitConnect, waiting for Closed; the sender must be a Winsock or the cast
    ''' throws.
    ''' </summary>
    Private Function waitClose(ByVal sender As Object) As Boolean

        Dim pDD As DateTime
        Dim pDT As DateTime
        Dim wsk As Winsock.Winsock
        wsk = CType(sender, Winsock.Winsock)
        pDT = DateTime.Now
        pDD = pDT.AddMilliseconds(CONNECT_TIMER)
        While True
            If wsk.State = WinsockStates.Closed Then
                Exit While
            End If
            pDT = DateTime.Now
            If pDT > pDD Then
                Return False
            End If
            Thread.Sleep(200)
            Application.DoEvents()
        End While

        Return True
    End Function

    ''' <summary>
    ''' A client whose address equals the fixed literal is refused through e.Cancel; every other
    ''' request is accepted.
    ''' </summary>
    Private Sub wskListen_ConnectionRequest(ByVal sender As Object, _
        ByVal e As Winsock.WinsockClientReceivedEventArgs) _
                        Handles wskListen.ConnectionRequest
        Log(sender.GetType.Name & " Connection request (" & e.ClientIP & ")")

        If e.ClientIP = "bad IP" Then
            ' cancel connection pending - black list is usefull here
            Log(sender.GetType.Name & " bad IP connection - cancelling")
            e.Cancel = True
        Else
            'Accept connection as usual
            wskListen.Accept(e.Client)
        End If
    End Sub

    ''' <summary>
    ''' Any change to Closed calls PortClose, which closes the transport in portKind, not
    ''' necessarily the sender, and re-enables the controls.
    ''' </summary>
    Private Sub wskWinsock_StateChanged(ByVal sender As Object, _
        ByVal e As Winsock.WinsockStateChangingEventArgs) _
                        Handles wskClient.StateChanged, wskListen.StateChanged

        Log(sender.GetType.Name & " Change State - " & e.New_State.ToString)
        If e.New_State = WinsockStates.Closed Then
            PortClose()
        End If

    End Sub
    ''' <summary>
    ''' Takes whatever the driver holds at event time. This runs off the UI thread, so Log marshals
    ''' its output and EnableControl is not involved.
    ''' </summary>
    Private Sub serPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles serPort.DataReceived


        Dim bytBuff() As Byte
        Dim sp As IO.Ports.SerialPort
        Dim numBytes As Integer
        sp = CType(sender, IO.Ports.SerialPort)
        numBytes = sp.BytesToRead
        ReDim bytBuff(numBytes - 1)
        sp.Read(bytBuff, 0, numBytes)
        If numBytes > 0 Then
            common_DataArrival(sender, bytBuff)
        End If

    End Sub

    ''' <summary>
    ''' The UDP receiver feeds the same buffer, so its datagrams interleave with data from the main
    ''' port.
    ''' </summary>
    Private Sub wskWinsock_DataArrival(ByVal sender As Object, _
        ByVal e As Winsock.WinsockDataArrivalEventArgs) _
                        Handles wskClient.DataArrival, _
                                wskListen.DataArrival, _
                                wskUdpR.DataArrival

        Dim bytBuff() As Byte
        Dim wsk As Winsock.Winsock
        Dim numBytes As Integer
        wsk = CType(sender, Winsock.Winsock)
        numBytes = e.TotalBytes
        ReDim bytBuff(numBytes - 1)
        wsk.Get(bytBuff)
        If numBytes > 0 Then
            common_DataArrival(sender, bytBuff)
        End If

    End Sub

    ''' <summary>
    ''' Stores bytes until rcvWP reaches RCVBUF_SIZE and drops the rest, while the log still reports
    ''' the full length: with rcvWP at 1000 and 50 bytes arriving, 24 are stored, rcvWP becomes
    ''' 1024, and the log says 50.
    ''' </summary>
    Private Sub common_DataArrival(ByVal sender As Object, ByVal bytBuf() As Byte)

        Dim ii As Integer
        SyncLock rcvLock
            For ii = 0 To bytBuf.Length - 1
                If rcvWP >= RCVBUF_SIZE Then Exit For
                rcvBuff(rcvWP) = bytBuf(ii)
                Interlocked.Increment(rcvWP)
            Next ii
        End SyncLock
        Log(sender.GetType.Name + " " + CStr(bytBuf.Length) + " Bytes Received " &
            "pRcvRP = " + CStr(rcvRP) + " pRcvWP = " + CStr(rcvWP))
        Dump(sender, bytBuf)

    End Sub

    ''' <summary>
    ''' Lets Log re-invoke itself on the thread that owns the log TextBox.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal strMsg As String)

    ''' <summary>
    ''' Called off the UI thread, it does nothing, since it never marshals. True is the closed-port
    ''' layout: settings editable, and only Open usable among the action buttons.
    ''' </summary>
    Private Sub EnableControl(ByVal mode As Boolean)
        If Not rdoMode1.InvokeRequired Then
            rdoMode1.Enabled = mode
            rdoMode2.Enabled = mode
            rdoMode3.Enabled = mode
            rdoMode4.Enabled = mode
            txtPortName.Enabled = mode
            txtBaudRate.Enabled = mode
            txtParity.Enabled = mode
            txtDataBits.Enabled = mode
            txtStopBits.Enabled = mode
            txtIPAddr.Enabled = mode
            txtPortNo.Enabled = mode
            txtUsbIdx.Enabled = mode
            btnOpen.Enabled = mode
            btnClose.Enabled = Not mode
            btnGet.Enabled = Not mode
            btnPut.Enabled = Not mode
        End If

    End Sub
    ''' <summary>
    ''' With no radio button checked pn stays 0, so PortOpen matches no branch and returns False.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        Dim pn As Integer

        If rdoMode1.Checked Then
            pn = MODE_SERIAL
        ElseIf rdoMode2.Checked Then
            pn = MODE_TCP_CLIENT
        ElseIf rdoMode3.Checked Then
            pn = MODE_TCP_LISTENER
        ElseIf rdoMode4.Checked Then
            pn = MODE_USB_FTDI
        End If

        PortOpen(pn)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        PortClose()

    End Sub

    ' get data send pane
    Private Sub btnGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGet.Click

        ' CInt throws on non-numeric count or timeout text; the results are appended as
        ' space-separated hex.
        Dim bytBuf(RCVBUF_SIZE) As Byte
        Dim numBytes As Integer
        btnGet.Enabled = False
        numBytes = GetData(bytBuf, CInt(txtGetNum.Text), CInt(txtTimeout.Text))
        btnGet.Enabled = True

        If numBytes > 0 Then
            For i As Integer = 0 To numBytes - 1
                txtRcvData.Text += String.Format("{0:X2}", bytBuf(i)) & " "
            Next
        End If

    End Sub
    ' put data send pane
    Private Sub btnPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPut.Click

        Dim bytBuf(RCVBUF_SIZE) As Byte
        ' Splits on single spaces, so a double space yields an empty token. Tokens that fail as
        ' hex become 255: "01  zz" gives 01 FF FF. More than 1025 tokens overrun bytBuf.
        Dim bytCmdArr() As String = txtRcvData.Text.Trim(" ").Split(" ")
        Dim len As Integer = bytCmdArr.Length
        If len > 0 And bytCmdArr(0).Length > 0 Then
            For i As Integer = 0 To len - 1
                Try
                    bytBuf(i) = CByte("&h" & bytCmdArr(i))
                Catch ex As Exception
                    bytBuf(i) = 255
                End Try
            Next
            PutData(bytBuf, len)
        End If
    End Sub
    ''' <summary>
    ''' Clears the pane that btnGet fills and btnPut reads its hex bytes from.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtRcvData.Text = ""

    End Sub
    ''' <summary>
    ''' Skipped unless forced or the log box is checked. Off the UI thread it re-posts itself
    ''' through BeginInvoke and returns. When the text passes twice the size limit, it keeps what
    ''' follows the first newline after the midpoint: with 10240, a 20500-character log is cut after
    ''' the newline following character 10250. Errors are swallowed.
    ''' </summary>
    Private Sub Log(ByVal str As String)

        If _forceLogging = False AndAlso Not chkLogEnable.Checked Then Exit Sub

        'ログテキストバッファサイズセット
        Dim lsize As Integer = 10240
        If _forceLogging = False Then Integer.TryParse(txtLogSize.Text, lsize)
        Try
            'デリゲートを経由する
            If _logBuff.InvokeRequired Then
                Dim d As New SetTextCallback(AddressOf Log)
                _logBuff.BeginInvoke(d, New Object() {str})
            Else
                _logBuff.AppendText(Format(Now(), "HH:mm:ss fff ") + str + vbNewLine)
                'バッファオーバーフロー対策
                If _logBuff.TextLength > (lsize * 2) Then
                    Dim tmp As String = _logBuff.Text
                    Dim idx As Integer = tmp.IndexOf(vbNewLine, CInt(tmp.Length / 2))
                    '半分のカットアウトからみた最初の改行位置を元にトリミング
                    _logBuff.Text = tmp.Substring(idx + 2)
                End If
                'カーソルを末尾へ移動
                _logBuff.SelectionStart = _logBuff.TextLength
                _logBuff.ScrollToCaret()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A String sender is used as the label itself; any other sender is labelled by its type name.
    ''' Bytes 0x20 to 0x7F are decoded one at a time through shift_jis, so multi-byte characters are
    ''' not joined, and others show as ".".
    ''' </summary>
    Private Sub Dump(ByVal sender As Object, ByVal bytArr() As Byte)

        Dim s1 As String = ""
        Dim s2 As String = ""
        Dim smax As Integer
        Dim sname As String = sender.GetType.Name
        If sname = "String" Then sname = CStr(sender)

        If _forceLogging = False AndAlso Not chkHexDump.Checked Then Exit Sub

        For i As Integer = 0 To bytArr.Length - 1
            s1 += String.Format("{0:X2}", bytArr(i)) + " "
            If bytArr(i) >= &H20 And bytArr(i) <= &H7F Then
                s2 += New String(System.Text.Encoding.GetEncoding(COMM_ENCODING).GetChars(bytArr, i, 1))
            Else
                s2 += "."
            End If
        Next i
        ' Pads to whole 16-byte rows; the outer Mod keeps an exact multiple unpadded. 5 bytes give
        ' 15 hex characters plus 33 spaces, and 5 text characters plus 11.
        s1 += Space((48 - s1.Length Mod 48) Mod 48)
        s2 += Space((16 - s2.Length Mod 16) Mod 16)
        For i As Integer = 0 To s1.Length - 1 Step 48
            If s1.Length - i >= 48 Then
                smax = 48
            Else
                smax = s1.Length - i
            End If
            ' After padding every chunk is 48 hex characters, so i / 3 and smax / 3 select the
            ' matching 16 text characters.
            Log(sname + " " + s1.Substring(i, smax) + "- " + s2.Substring(i / 3, smax / 3))
        Next
    End Sub


End Class
