' Stand-in for the screw-fastening controller, a device that is not in the repository: a Modbus
' TCP slave (unit 1) built on the project's own modMbSlave and modMbRegister. It keeps what is
' written, fills the system-information and status registers the Hnr2K classes read with one tool
' of the program's tool list (HNRManagementData ToolModel), holds a controller's default in the
' fourth external input (Lock), both fieldbus bit-map lists empty, code address 1, the
' program's PFCS defaults and, Cordless, the program's default wireless channels, keeps the PLC
' sequence status, and clears each handshake coil once it has served the request.
Imports System.Threading
Imports Modbus

''' <summary>
''' One controller on a loopback port: Start(port, type) serves until [Stop]. Main does the same for
''' the port and type given on the command line.
''' </summary>
Public Class Hnr2KController

    ''' <summary>
    ''' Register map sizes, as the program sizes its own cache (MdlHNRHeader FOR_MODBUS_CLASS_*).
    ''' </summary>
    Public Const COIL_ADR_MAX As Integer = &H802F
    Public Const INPUT_STATUS_ADR_MAX As Integer = &H4FF
    Public Const INPUT_REGISTER_ADR_MAX As Integer = &H810F
    Public Const HOLD_REGISTER_ADR_MAX As Integer = &H8100
    Public Const EXTMF_FNO_MAX As Integer = &H52
    Public Const EXTMF_ADR_MAX As Integer = &HFFFF

    ''' <summary>
    ''' The controller types the program tells apart by the H8S version it reads.
    ''' </summary>
    Public Enum ENUM_CTRL_TYPE
        Standard
        Lite
        Cordless
    End Enum

    ''' <summary>
    ''' System information that the program checks when it connects: the H8S version of the type
    ''' (Standard: second character 2-3, characters 2-5 at least 3111; Lite "HA"; Cordless "IA"),
    ''' an SH version of type 1 (first digit) and level &amp;H14, a controller model with a bus
    ''' part after the hyphen, and one spindle.
    ''' </summary>
    Public Const STR_H8S_VERSION As String = "HA"
    Public Const STR_H8S_VERSION_STANDARD As String = "V3111"
    Public Const STR_H8S_VERSION_CORDLESS As String = "IA"
    Public Const STR_SH_VERSION As String = "1400"
    Public Const STR_CONTROLLER_TYPE As String = "CTRL-FB"
    Public Const STR_SERIAL_NO As String = "0001"
    ''' <summary>
    ''' Cordless: the wireless module's library version (input registers &amp;H8004-&amp;H8005),
    ''' as the program shows it, four hex digits a register.
    ''' </summary>
    Public Const STR_WIRELESS_LIBRARY_VERSION As String = "01020304"
    Public Const SPINDLE_COUNT As Integer = 1

    ''' <summary>
    ''' The tool: ToolModel rows 1 (Standard and Lite) and 7 (Cordless) of the program's database,
    ''' with their gear ratios; a calibrated check value and initial zero of 0.
    ''' </summary>
    Public Const STR_TOOL_TYPE As String = "ETB-A1050-S"
    Public Const STR_TOOL_TYPE_CORDLESS As String = "ECL-A0100000"
    Public Const STR_TOOL_INT_GEAR As String = "26.0"
    Public Const STR_TOOL_EXT_GEAR As String = "1.0"
    Public Const STR_TOOL_CALIBRATION As String = "0"

    ''' <summary>
    ''' The program's own port (MdlHNRHeader COMM_PORTHNR).
    ''' </summary>
    Public Const DEFAULT_PORT As Integer = 6565

    ' Coils that hold a state rather than a request, inside the handshake range
    Private Const COIL_CAL_CONTROL_ON As Integer = &H103
    Private Const COIL_CAL_CONTROL_OFF As Integer = &H104
    Private Const COIL_SQ_STOP As Integer = &H14D
    ' PLC sequence status (input register) and its values
    Private Const INPUT_SEQUENCE_STATUS As Integer = &HB00
    Private Const PLC_SEQUENCE_STATUS_RUN As Integer = 1
    Private Const PLC_SEQUENCE_STATUS_STOP As Integer = 2
    Private Const COIL_CLR_SYS_ERR As Integer = &H120
    Private Const COIL_READ_CLOCK As Integer = &H122
    Private Const COIL_WRITE_CLOCK As Integer = &H123
    ' Holding registers of the clock and input registers of the system-error list
    Private Const HOLD_NOW_YEAR_MONTH As Integer = &H100
    Private Const INPUT_SYS_ERR_POINT As Integer = &H201
    Private Const INPUT_SYS_ERR_FLAG As Integer = &H202
    ' The fourth external input of the I/O assignment (file 1), which the program reads and never
    ' writes, and its default: Lock, the program's own (MdlHNRHeader IO_ALLOCATION_EXIN01(3) = 4),
    ' at address &H53 of its input list (ConstantData geoSTR_VIO_IN)
    Private Const EXTMF_IO_ALLOCATION_EXIN4 As Integer = 1859
    Private Const IO_ALLOCATION_EXIN4_LOCK As Integer = &H53
    ' The spindle's code address (file 0, register 0), which mbSysParam reads as CodeAddr and
    ' Online > Read takes for the spindle: 1, as a New project has it (MdlHNRHeader SysPara.Init),
    ' the stand-in answering as unit 1 with one spindle
    Private Const EXTMF_SYS_PARAM_CODE_ADDRESS As Integer = 0
    Private Const SYS_PARAM_CODE_ADDRESS As Integer = 1
    ' The fieldbus input and output bit-map lists (file 1, 100 entries of two registers, mbHnr2K
    ' EMF2_FIELDBUS_*_BIT_MAP_LIST) of a controller with no fieldbus assignment, as
    ' mbFieldBus.WriteBitMap leaves them: every register &HFFFF, so each list ends at its first entry
    Private Const EXTMF_FIELDBUS_INPUT_BIT_MAP_LIST As Integer = &H1000
    Private Const EXTMF_FIELDBUS_OUTPUT_BIT_MAP_LIST As Integer = &H1100
    Private Const FIELDBUS_BIT_MAP_LIST_LEN As Integer = 200
    Private Const FIELDBUS_BIT_MAP_LIST_END As Integer = &HFFFF
    ' The PFCS time-outs and retries (file 0, &HB8 to &HBC, mbHnr2K EMF1_S_PRM_TIMEOUT_* and
    ' EMF1_S_PRM_RETRY_*), whose ranges on the PFCS screen start at 1, and their defaults: the
    ' program's own for a new project (MdlHNRHeader PFCS Init: 5 s, 5 s, 20 s, 3 and 3 retries)
    Private Const EXTMF_PFCS_TIMEOUT_WAITING_FOR_ACK As Integer = &HB8
    Private Const EXTMF_PFCS_TIMEOUT_RECEIVED_ACK As Integer = &HB9
    Private Const EXTMF_PFCS_TIMEOUT_TIME_TO_CONNECT As Integer = &HBA
    Private Const EXTMF_PFCS_RETRY_RECEIVED_NAK As Integer = &HBB
    Private Const EXTMF_PFCS_RETRY_TIME_OUT As Integer = &HBC
    Private Const PFCS_TIMEOUT_ACK_DEFAULT As Integer = 5
    Private Const PFCS_TIMEOUT_TIME_TO_CONNECT_DEFAULT As Integer = 20
    Private Const PFCS_RETRY_DEFAULT As Integer = 3
    ' The wireless channels of a Cordless controller (file 0, &HE0, mbHnr2K
    ' EMF1_S_PRM_WIRELESS_CHANNEL, one bit a channel, which mbSysParam reads as its bit string), of
    ' which System parameters wants one in use, and their default: the program's own for a new
    ' cordless project (MdlHNRHeader InitCordlessData "0111111111111111", channels 11 to 25 in use)
    Private Const EXTMF_WIRELESS_CHANNEL As Integer = &HE0
    Private Const WIRELESS_CHANNEL_DEFAULT As Integer = &H7FFF

    Private pData As modMbRegister
    Private pPort As Integer
    Private pThread As Thread
    Private pStopReq As Boolean = False
    Private pReady As New ManualResetEvent(False)
    Private pStartError As Exception
    Private pHandshake As New List(Of Integer)
    ' Clock of the controller, as an offset from this machine's clock
    Private pClockOffset As TimeSpan = TimeSpan.Zero

    ''' <summary>
    ''' The controller's register map. Fill it to give the controller stored data (results,
    ''' curves, statistics, errors) before a client reads them.
    ''' </summary>
    Public ReadOnly Property Register() As modMbRegister
        Get
            Return pData
        End Get
    End Property

    Public ReadOnly Property Port() As Integer
        Get
            Return pPort
        End Get
    End Property

    Private Sub New(ByVal port As Integer, ByVal ctrlType As ENUM_CTRL_TYPE)
        pPort = port
        pData = New modMbRegister(COIL_ADR_MAX, INPUT_STATUS_ADR_MAX, INPUT_REGISTER_ADR_MAX, HOLD_REGISTER_ADR_MAX, EXTMF_FNO_MAX, EXTMF_ADR_MAX)
        ' Request coils of the system area (&HF0 to &H161), teaching and Zigbee
        For i As Integer = &HF0 To &H161
            If i <> COIL_CAL_CONTROL_ON And i <> COIL_SQ_STOP Then pHandshake.Add(i)
        Next
        ' A new clock is taken before a read of it that follows in the same pass.
        pHandshake.Remove(COIL_WRITE_CLOCK)
        pHandshake.Insert(0, COIL_WRITE_CLOCK)
        pHandshake.Add(&H2D4)
        For Each i As Integer In New Integer() {&H8010, &H8011, &H8012, &H8013, &H8018, &H8019, &H801A}
            pHandshake.Add(i)
        Next
        For i As Integer = &H8020 To &H8026
            pHandshake.Add(i)
        Next
        SetSystemInfo(ctrlType)
        pData.ExMF(1, EXTMF_IO_ALLOCATION_EXIN4).Value = IO_ALLOCATION_EXIN4_LOCK
        pData.ExMF(0, EXTMF_SYS_PARAM_CODE_ADDRESS).Value = SYS_PARAM_CODE_ADDRESS
        For i As Integer = 0 To FIELDBUS_BIT_MAP_LIST_LEN - 1
            pData.ExMF(1, EXTMF_FIELDBUS_INPUT_BIT_MAP_LIST + i).Value = FIELDBUS_BIT_MAP_LIST_END
            pData.ExMF(1, EXTMF_FIELDBUS_OUTPUT_BIT_MAP_LIST + i).Value = FIELDBUS_BIT_MAP_LIST_END
        Next
        pData.ExMF(0, EXTMF_PFCS_TIMEOUT_WAITING_FOR_ACK).Value = PFCS_TIMEOUT_ACK_DEFAULT
        pData.ExMF(0, EXTMF_PFCS_TIMEOUT_RECEIVED_ACK).Value = PFCS_TIMEOUT_ACK_DEFAULT
        pData.ExMF(0, EXTMF_PFCS_TIMEOUT_TIME_TO_CONNECT).Value = PFCS_TIMEOUT_TIME_TO_CONNECT_DEFAULT
        pData.ExMF(0, EXTMF_PFCS_RETRY_RECEIVED_NAK).Value = PFCS_RETRY_DEFAULT
        pData.ExMF(0, EXTMF_PFCS_RETRY_TIME_OUT).Value = PFCS_RETRY_DEFAULT
        If ctrlType = ENUM_CTRL_TYPE.Cordless Then pData.ExMF(0, EXTMF_WIRELESS_CHANNEL).Value = WIRELESS_CHANNEL_DEFAULT
    End Sub

    ''' <summary>
    ''' Starts a controller of the given type listening on port (TCP), serving on a thread of its
    ''' own. Throws when the port cannot be opened.
    ''' </summary>
    Public Shared Function Start(ByVal port As Integer, Optional ByVal ctrlType As ENUM_CTRL_TYPE = ENUM_CTRL_TYPE.Lite) As Hnr2KController
        Dim ctl As New Hnr2KController(port, ctrlType)
        ' Mono keeps a thread that ran Windows Forms code (its message queue) to the end of the
        ' process: the thread lets go of the controller and its registers once serving ends.
        Dim served As Hnr2KController = ctl
        ctl.pThread = New Thread(Sub()
                                     served.ServeProc()
                                     served = Nothing
                                 End Sub)
        ctl.pThread.IsBackground = True
        ctl.pThread.SetApartmentState(ApartmentState.STA)
        ctl.pThread.Start()
        ctl.pReady.WaitOne()
        If ctl.pStartError IsNot Nothing Then
            ctl.pThread.Join()
            Throw New InvalidOperationException("Port " & port.ToString & " cannot be opened", ctl.pStartError)
        End If
        Return ctl
    End Function

    ''' <summary>
    ''' Closes the port and ends the serving thread.
    ''' </summary>
    Public Sub [Stop]()
        pStopReq = True
        If pThread IsNot Nothing Then pThread.Join(15000)
    End Sub

    ''' <summary>
    ''' Usage: Hnr2KController [PORT] [standard|lite|cordless] (6565, lite when left out). Serves
    ''' unit 1 until Ctrl+C.
    ''' </summary>
    Public Shared Sub Main(ByVal args() As String)
        Dim port As Integer = DEFAULT_PORT
        Dim ctrlType As ENUM_CTRL_TYPE = ENUM_CTRL_TYPE.Lite
        For Each a As String In args
            If IsNumeric(a) Then
                port = CInt(a)
            ElseIf Not [Enum].TryParse(a, True, ctrlType) Then
                Console.Error.WriteLine("usage: Hnr2KController [PORT] [standard|lite|cordless]")
                Environment.Exit(2)
            End If
        Next
        Dim ctl As Hnr2KController = Start(port, ctrlType)
        Console.WriteLine("Hnr2KController: " & ctrlType.ToString & " controller, unit 1 on 127.0.0.1:" & port.ToString & " (Ctrl+C ends)")
        Dim done As New ManualResetEvent(False)
        AddHandler Console.CancelKeyPress, Sub(sender, e)
                                               e.Cancel = True
                                               done.Set()
                                           End Sub
        done.WaitOne()
        ctl.Stop()
    End Sub

    ' The slave, its communication form and this loop share one thread, which also pumps the
    ' form's messages.
    Private Sub ServeProc()
        Dim slave As modMbSlave = Nothing
        Try
            slave = New modMbSlave(pData, modMbSlave.MODE_TCP_LISTENER)
            slave.LoopInterval = 1
            ' A base port above any port used keeps every reply on this connection (no UDP relay).
            slave.SetTcpPortParam(pPort.ToString, 65535)
            slave.OpenPort()
        Catch ex As Exception
            pStartError = ex
            pReady.Set()
            If slave IsNot Nothing Then slave.Dispose()
            Exit Sub
        End Try
        pReady.Set()

        Try
            Do Until pStopReq
                ' The listener takes one client; once that client leaves, listen again. OpenPort also
                ' starts the slave's thread again if it ended: in-process (tests), the
                ' Application.DoEvents of the slave's thread handles X events of the program's
                ' windows too, and Mono's X11 code can throw there (InvalidOperationException,
                ' "Collection was modified", in Hwnd.AddInvalidArea), which ends that thread.
                slave.OpenPort()
                ServeHandshake()
                Application.DoEvents()
                Thread.Sleep(5)
            Loop
        Finally
            slave.ClosePort()
            For i As Integer = 1 To 20
                Application.DoEvents()
                Thread.Sleep(10)
            Next
            slave.Dispose()
        End Try
    End Sub

    ' Serves each request coil that a client has set, then clears it. The PLC sequence runs
    ' while the stop coil is off.
    Private Sub ServeHandshake()
        pData.IReg(INPUT_SEQUENCE_STATUS).Value = If(pData.Coil(COIL_SQ_STOP).Value = 0, PLC_SEQUENCE_STATUS_RUN, PLC_SEQUENCE_STATUS_STOP)
        For Each adr As Integer In pHandshake
            If pData.Coil(adr).Value = 0 Then Continue For
            Select Case adr
                Case COIL_READ_CLOCK
                    SetClock(DateTime.Now + pClockOffset)
                Case COIL_WRITE_CLOCK
                    Dim ym As modMbRegister.HRegEntity = pData.HReg(HOLD_NOW_YEAR_MONTH)
                    Dim dh As modMbRegister.HRegEntity = pData.HReg(HOLD_NOW_YEAR_MONTH + 1)
                    Dim ms As modMbRegister.HRegEntity = pData.HReg(HOLD_NOW_YEAR_MONTH + 2)
                    Try
                        pClockOffset = New DateTime(2000 + ym.HiByte, ym.LoByte, dh.HiByte, dh.LoByte, ms.HiByte, ms.LoByte) - DateTime.Now
                    Catch ex As ArgumentException
                    End Try
                Case COIL_CAL_CONTROL_OFF
                    pData.Coil(COIL_CAL_CONTROL_ON).Value = 0
                Case COIL_CLR_SYS_ERR
                    pData.IReg(INPUT_SYS_ERR_POINT).Value = 0
                    pData.IReg(INPUT_SYS_ERR_FLAG).Value = 0
            End Select
            pData.Coil(adr).Value = 0
        Next
    End Sub

    ' Clock registers: one byte per field, year from 2000.
    Private Sub SetClock(ByVal value As DateTime)
        pData.HReg(HOLD_NOW_YEAR_MONTH).HiByte = CByte(value.Year - 2000)
        pData.HReg(HOLD_NOW_YEAR_MONTH).LoByte = CByte(value.Month)
        pData.HReg(HOLD_NOW_YEAR_MONTH + 1).HiByte = CByte(value.Day)
        pData.HReg(HOLD_NOW_YEAR_MONTH + 1).LoByte = CByte(value.Hour)
        pData.HReg(HOLD_NOW_YEAR_MONTH + 2).HiByte = CByte(value.Minute)
        pData.HReg(HOLD_NOW_YEAR_MONTH + 2).LoByte = CByte(value.Second)
    End Sub

    ' Texts of the tool and controller block (holding registers: serial, tool types, check value,
    ' initial zero, gear ratios), the versions (input registers), the controller serial (file 2)
    ' and the spindle count.
    Private Sub SetSystemInfo(ByVal ctrlType As ENUM_CTRL_TYPE)
        Dim tool As String = If(ctrlType = ENUM_CTRL_TYPE.Cordless, STR_TOOL_TYPE_CORDLESS, STR_TOOL_TYPE)
        SetText(pData.HReg, &H0, STR_SERIAL_NO)
        SetText(pData.HReg, &H10, tool)
        SetText(pData.HReg, &H30, STR_TOOL_CALIBRATION)
        SetText(pData.HReg, &H40, STR_TOOL_CALIBRATION)
        SetText(pData.HReg, &H60, STR_TOOL_INT_GEAR)
        SetText(pData.HReg, &H70, STR_TOOL_EXT_GEAR)
        SetText(pData.HReg, &HD0, tool)
        SetText(pData.HReg, &H500, tool)
        SetText(pData.HReg, &H510, STR_CONTROLLER_TYPE)
        Select Case ctrlType
            Case ENUM_CTRL_TYPE.Standard
                SetText(pData.IReg, &H0, STR_H8S_VERSION_STANDARD)
            Case ENUM_CTRL_TYPE.Cordless
                SetText(pData.IReg, &H0, STR_H8S_VERSION_CORDLESS)
                pData.IReg(&H8004).Value = Convert.ToUInt16(STR_WIRELESS_LIBRARY_VERSION.Substring(0, 4), 16)
                pData.IReg(&H8005).Value = Convert.ToUInt16(STR_WIRELESS_LIBRARY_VERSION.Substring(4), 16)
            Case Else
                SetText(pData.IReg, &H0, STR_H8S_VERSION)
        End Select
        SetText(pData.IReg, &H4, STR_SH_VERSION)
        SetText(Enumerable.Range(0, 8).Select(Function(i) pData.ExMF(2, i)).ToArray(), 0, STR_SERIAL_NO)
        SetText(pData.IReg, &H170, "0001")
        ' Spindles in use and spindles available
        pData.IReg(1546).Value = SPINDLE_COUNT
        pData.IReg(1547).Value = SPINDLE_COUNT
        SetClock(DateTime.Now)
    End Sub

    ' Shift_JIS, two bytes per register, high byte first, ended by a zero byte.
    Private Shared Sub SetText(ByVal regs() As modMbRegister.AbstractRegisterEntity, ByVal adr As Integer, ByVal text As String)
        Dim b() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(text)
        For i As Integer = 0 To b.Length \ 2
            regs(adr + i).Value = 0
            If i * 2 < b.Length Then regs(adr + i).HiByte = b(i * 2)
            If i * 2 + 1 < b.Length Then regs(adr + i).LoByte = b(i * 2 + 1)
        Next
    End Sub

End Class
