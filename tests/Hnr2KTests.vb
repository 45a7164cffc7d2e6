Imports Xunit
Imports Hnr2K

''' <summary>
''' 003_Hnr2K: the jobs through mbHnr2K and its area classes, against the controller
''' stand-in (stubs/Hnr2KController) on a free loopback port. The master's socket events run on
''' the test thread while it waits.
''' </summary>
Public Class Hnr2KTests

    ''' <summary>
    ''' Every request and every cache lookup in these tests uses unit ID 1.
    ''' </summary>
    Private Const ID As Integer = 1

    Private Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ' The cache as the program sizes it (MdlHNRHeader FOR_MODBUS_CLASS_*)
    Private Shared Function NewCache() As Modbus.modMbRegister
        ' Each call builds a new cache, which lets FreshCache replace a used one with an empty
        ' one.
        Return New Modbus.modMbRegister(&H802F, &H4FF, &H810F, &H8100, &H52, &HFFFF)
    End Function

    ' Runs body with a connected mbHnr2K and the controller's own register map.
    Private Shared Sub WithController(ByVal body As Action(Of mbHnr2K, Modbus.modMbRegister), Optional ByVal ctrlType As Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE = Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE.Lite)
        ' The controller listens on a free loopback port with its own register map; the master
        ' works in TCP/IP mode over a new cache and talks to it.
        Dim ctl As Hnr2KController.Hnr2KController = Hnr2KController.Hnr2KController.Start(FreePort(), ctrlType)
        Dim hnr As New mbHnr2K(NewCache(), mbHnr2K.MODE_TCPIP)
        Try
            ' The receive wait is set before the port is opened.
            hnr.MbMaster.WaitRecvTimerT = 3000
            hnr.SetTcpPortParam("127.0.0.1", ctl.Port.ToString)
            Assert.True(hnr.OpenPort())
            ' The body gets the controller's register map as well, so a test can seed values the
            ' master must read, or check what a write stored.
            body(hnr, ctl.Register)
        Finally
            ' Finally always runs, even when the body throws: the master's port is closed and the
            ' master disposed before the controller is stopped.
            hnr.ClosePort()
            hnr.Dispose()
            ctl.Stop()
        End Try
    End Sub

    ' Shift_JIS text into registers, two bytes each, high byte first.
    Private Shared Sub PutText(ByVal regs() As Modbus.modMbRegister.AbstractRegisterEntity, ByVal adr As Integer, ByVal text As String)
        ' Even bytes go to the high byte and odd bytes to the low byte of register adr + i \ 2.
        ' For example, "SER0" puts S/E in adr and R/0 in adr+1; an odd length leaves the last low
        ' byte as it was.
        Dim b() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(text)
        For i As Integer = 0 To b.Length - 1
            If i Mod 2 = 0 Then regs(adr + i \ 2).HiByte = b(i) Else regs(adr + i \ 2).LoByte = b(i)
        Next
    End Sub

    ' A date one byte per field (year from 2000) in three registers.
    Private Shared Sub PutDate(ByVal regs() As Modbus.modMbRegister.AbstractRegisterEntity, ByVal adr As Integer, ByVal d As DateTime)
        ' The year is stored as an offset from 2000 and each field takes one byte. For example,
        ' 2024-05-06 07:08:09 becomes (24,5), (6,7), (8,9); CByte throws for years outside
        ' 2000..2255.
        regs(adr).HiByte = CByte(d.Year - 2000) : regs(adr).LoByte = CByte(d.Month)
        regs(adr + 1).HiByte = CByte(d.Day) : regs(adr + 1).LoByte = CByte(d.Hour)
        regs(adr + 2).HiByte = CByte(d.Minute) : regs(adr + 2).LoByte = CByte(d.Second)
    End Sub

#Region "Port, system information, clock"

    ''' <summary>
    ''' Job: open and close the port. A closed port makes a read fail, and a new open serves again.
    ''' </summary>
    <Fact>
    Public Sub OpenReadCloseReopen()
        WithController(Sub(hnr, reg)
                           ' The value is seeded on the controller; the read copies it into the
                           ' master's cache for ID, where it is checked.
                           reg.IReg(mbHnr2K.INPUT_NOW_JOB).Value = 7
                           Assert.Equal(1, hnr.ReadInputRegMulti(ID, mbHnr2K.INPUT_NOW_JOB, 1))
                           Assert.Equal(7, CInt(hnr.GetMbRegister(ID).IReg(mbHnr2K.INPUT_NOW_JOB).Value))
                           hnr.ClosePort()
                           ' With no retries, the read on the closed port fails at once and
                           ' returns 0 registers.
                           hnr.MbMaster.CommandRetryMax = 0
                           Assert.Equal(0, hnr.ReadInputRegMulti(ID, mbHnr2K.INPUT_NOW_JOB, 1))
                           ' The controller listens again once the first client has left.
                           Dim ok As Boolean = False
                           ' Up to 20 tries, 100 ms apart; each failed try closes the port again
                           ' so the next open starts clean.
                           For i As Integer = 1 To 20
                               If hnr.OpenPort() AndAlso hnr.ReadInputRegMulti(ID, mbHnr2K.INPUT_NOW_JOB, 1) = 1 Then ok = True : Exit For
                               hnr.ClosePort()
                               Threading.Thread.Sleep(100)
                           Next
                           Assert.True(ok)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: read system information (tool and controller texts, versions).
    ''' </summary>
    <Fact>
    Public Sub ReadSystemInformation()
        WithController(Sub(hnr, reg)
                           Dim info As New mbSysInfo(hnr, ID)
                           Assert.True(info.ReadSysInfo(ID))
                           Assert.Equal(Hnr2KController.Hnr2KController.STR_CONTROLLER_TYPE, info.Item.ControllerType)
                           Assert.Equal(Hnr2KController.Hnr2KController.STR_SH_VERSION, info.Item.SHSoftVersion)
                           Assert.Equal(Hnr2KController.Hnr2KController.STR_TOOL_TYPE, info.Item.ToolType4)
                           ' Besides the texts, the spindle status check on the same connection
                           ' answers 1.
                           Assert.Equal(1, info.CheckSpindleStatus(ID))
                       End Sub)
        ' A cordless controller: the wireless module's library version from its own block
        WithController(Sub(hnr, reg)
                           Dim cl As New mbCordlessSysInfo(hnr, ID)
                           ' The cordless controller type is passed as WithController's second
                           ' argument; here the read reports 1 rather than True.
                           Assert.Equal(1, cl.ReadSysInfoCordLess(ID))
                           Assert.Equal(Hnr2KController.Hnr2KController.STR_WIRELESS_LIBRARY_VERSION, cl.Item.LibraryVersion)
                       End Sub, Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE.Cordless)
    End Sub

    ''' <summary>
    ''' Job: set date and time, then read the controller's clock back.
    ''' </summary>
    <Fact>
    Public Sub SetAndReadDateTime()
        WithController(Sub(hnr, reg)
                           Dim clock As New mbDateTime(hnr, ID)
                           ' A leap day, so day 29 of February must go through the write and come
                           ' back.
                           Dim t As New DateTime(2024, 2, 29, 13, 45, 10)
                           Assert.Equal(1, clock.WriteDateTime(ID, t))
                           Dim back As DateTime = clock.ReadDateTime(ID)
                           ' The controller's clock runs on between the write and the read, so up
                           ' to 5 seconds of difference is allowed.
                           Assert.InRange((back - t).TotalSeconds, 0, 5)
                       End Sub)
    End Sub

#End Region


#Region "Parameters: written, then read back into an empty cache"

    ' Gives the mbHnr2K an empty cache, so a following read shows only what the controller holds.
    Private Shared Sub FreshCache(ByVal hnr As mbHnr2K)
        ' Reads fill the cache only from what the controller sends, so a value seen after this
        ' proves the earlier write reached the controller and was not just left in the local
        ' cache.
        hnr.SetMbRegisterByID(ID, NewCache())
    End Sub

    ''' <summary>
    ''' Handy2000Lite goes with the Lite controller type that WithController starts by default.
    ''' </summary>
    Private Const LITE As mbHnr2K.Enum_ControllerType = mbHnr2K.Enum_ControllerType.Handy2000Lite

    ''' <summary>
    ''' Job: read and write system parameters; the write also raises the flash coil, which the
    ''' controller clears.
    ''' </summary>
    <Fact>
    Public Sub SystemParameters()
        WithController(Sub(hnr, reg)
                           Dim sp As New mbSysParam(hnr, ID)
                           ' The parameters are read before they are changed, so the write sends
                           ' the controller's other values back as they were.
                           Assert.Equal(1, sp.ReadSysParam(ID, LITE))
                           sp.Item.Unit = 2
                           ' The flag array has DefEnd + 1 elements, all False.
                           Assert.Equal(1, sp.WriteSysParam(4, LITE, New Boolean(mbSysParam.enmExpandArea.DefEnd) {}))
                           ' The new unit shows on the controller's side in extended file 0,
                           ' register 1.
                           Assert.Equal(2, CInt(reg.ExMF(0, 1).Value))
                           FreshCache(hnr)
                           Dim back As New mbSysParam(hnr, ID)
                           Assert.Equal(1, back.ReadSysParam(ID, LITE))
                           Assert.Equal(2, back.Item.Unit)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: read and write program parameters of one channel; a channel out of 1..100 is refused.
    ''' Writing channel 3 leaves the easy pulse settings of channel 1 as the controller holds them.
    ''' </summary>
    <Fact>
    Public Sub ProgramParameters()
        WithController(Sub(hnr, reg)
                           ' The value seeded here is what channel 1's EasyPulseMode reads back at
                           ' the end of the test.
                           reg.ExMF(&H25, &H9B70).Value = 2
                           Dim pp As New mbProgParam(hnr, False, ID)
                           ' Channel 0 lies outside 1..100, so the read is refused with PARAM_ERR.
                           Assert.Equal(mbStsCheck.PARAM_ERR, pp.ReadProgParam(ID, 0))
                           ' A write before any read is refused with NOT_READ.
                           Assert.Equal(mbStsCheck.NOT_READ, pp.WriteProgParam(3))
                           Assert.Equal(1, pp.ReadProgParam(ID, 3))
                           pp.Item.ChannelName = "CH-THREE"
                           Assert.Equal(1, pp.WriteProgParam(3))
                           FreshCache(hnr)
                           Dim back As New mbProgParam(hnr, False, ID)
                           Assert.Equal(1, back.ReadProgParam(ID, 3))
                           ' Texts come back at their full register length padded with NUL
                           ' characters, so the padding is trimmed before comparing.
                           Assert.Equal("CH-THREE", back.Item.ChannelName.TrimEnd(ControlChars.NullChar))
                           Assert.Equal(1, back.ReadProgParam(ID, 1))
                           Assert.Equal(2, back.Item.EasyPulseMode)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: read and write multi-channel parameters.
    ''' </summary>
    <Fact>
    Public Sub MultiChannelParameters()
        WithController(Sub(hnr, reg)
                           Dim mc As New mbMultiCh(hnr, ID)
                           Assert.Equal(1, mc.ReadMultiChParam(ID, 2))
                           mc.Item.BatSize = 6
                           ' The write takes only the channel; the unit ID comes from the earlier
                           ' read.
                           Assert.Equal(1, mc.WriteMultiChParam(2))
                           FreshCache(hnr)
                           Dim back As New mbMultiCh(hnr, ID)
                           Assert.Equal(1, back.ReadMultiChParam(ID, 2))
                           Assert.Equal(6, back.Item.BatSize)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: read and write job parameters.
    ''' </summary>
    <Fact>
    Public Sub JobParameters()
        WithController(Sub(hnr, reg)
                           Dim jp As New mbJobParam(hnr, ID)
                           ' Job 5 is read first so the write carries its other fields unchanged.
                           Assert.Equal(1, jp.ReadJobParam(ID, 5))
                           jp.Item.JobName = "JOB5"
                           jp.Item.JobEndTime = 30
                           Assert.Equal(1, jp.WriteJobParam(5))
                           FreshCache(hnr)
                           Dim back As New mbJobParam(hnr, ID)
                           Assert.Equal(1, back.ReadJobParam(ID, 5))
                           Assert.Equal("JOB5", back.Item.JobName.TrimEnd(ControlChars.NullChar))
                           Assert.Equal(30, back.Item.JobEndTime)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: read and write the I/O assignment and the ID assignment.
    ''' </summary>
    <Fact>
    Public Sub IoAndIdAssignment()
        WithController(Sub(hnr, reg)
                           Dim io As New mbIoAssign(hnr, ID)
                           ' As with the other areas, writing before reading is refused with
                           ' NOT_READ.
                           Assert.Equal(mbStsCheck.NOT_READ, io.WriteIoAssign(4))
                           Assert.Equal(1, io.ReadIoAssign(ID))
                           io.Item(0) = 12
                           Assert.Equal(1, io.WriteIoAssign(4))
                           Dim ida As New mbIdAssign(hnr, False, ID)
                           Assert.Equal(1, ida.ReadIdAssign(ID))
                           ' The ID assignment is addressed from index 1 here, while the I/O
                           ' assignment above starts at index 0.
                           ida.Item(1).Id = "A1"
                           ida.Item(1).Job = 3
                           Assert.Equal(1, ida.WriteIdAssign())
                           FreshCache(hnr)
                           Dim io2 As New mbIoAssign(hnr, ID)
                           Assert.Equal(1, io2.ReadIoAssign(ID))
                           Assert.Equal(12, io2.Item(0))
                           Dim ida2 As New mbIdAssign(hnr, False, ID)
                           Assert.Equal(1, ida2.ReadIdAssign(ID))
                           Assert.Equal("A1", ida2.Item(1).Id.TrimEnd(ControlChars.NullChar))
                           Assert.Equal(3, ida2.Item(1).Job)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: fieldbus settings and bit maps; a mapped holding register is read through the map.
    ''' </summary>
    <Fact>
    Public Sub FieldbusSettingsAndBitMap()
        WithController(Sub(hnr, reg)
                           Dim fb As New mbFieldBus(hnr, ID)
                           ' The fieldbus area follows the same rule, and its reads and writes
                           ' report through the mbStsCheck codes.
                           Assert.Equal(mbStsCheck.NOT_READ, fb.WriteParam())
                           Assert.Equal(mbStsCheck.OK, fb.ReadParam(ID, LITE))
                           fb.Param.FieldType = mbFieldBus.FB_TYPE_CCLINK
                           fb.Param.CCLinkBaudRate = 3
                           Assert.Equal(mbStsCheck.OK, fb.WriteParam(False, LITE))
                           ' An input map entry for one word from holding register &H200.
                           fb.InpMapList.Add(New mbFieldBus.FieldbusBitMapEntity(mbFieldBus.FB_DTYPE_WORD, mbFieldBus.FB_RTYPE_HREG, 2, &H200))
                           Assert.Equal(mbStsCheck.OK, fb.WriteBitMap(ID))
                           ' The register is seeded only after the map is written, so its value
                           ' can come back only through the map read below.
                           reg.HReg(&H200).Value = 4321
                           FreshCache(hnr)
                           Dim back As New mbFieldBus(hnr, ID)
                           Assert.Equal(mbStsCheck.OK, back.ReadParam(ID, LITE))
                           Assert.Equal(mbFieldBus.FB_TYPE_CCLINK, back.Param.FieldType)
                           Assert.Equal(3, back.Param.CCLinkBaudRate)
                           Assert.Equal(mbStsCheck.OK, back.ReadBitMap(ID))
                           ' Only the one input entry comes back, and the output map is empty.
                           Assert.Equal(1, back.InpMapList.Count)
                           Assert.Equal(0, back.OutMapList.Count)
                           Dim e As mbFieldBus.FieldbusBitMapEntity = back.InpMapList(0)
                           Assert.Equal(mbFieldBus.FB_DTYPE_WORD, e.DataType)
                           Assert.Equal(mbFieldBus.FB_RTYPE_HREG, e.RegisterType)
                           Assert.Equal(&H200L, e.Address)
                           ' ReadValue reads the registers named by the entries in the list given
                           ' and fills in their values.
                           Assert.Equal(mbStsCheck.OK, back.ReadValue(ID, back.InpMapList))
                           Assert.Equal(4321, CInt(e.Value))
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: socket tray, trace-arm and trace fastening monitor settings; the monitor settings
    ''' written without a flash save report success.
    ''' </summary>
    <Fact>
    Public Sub SocketTrayAndTraceArm()
        WithController(Sub(hnr, reg)
                           Dim st As New mbSocketTray(hnr, ID)
                           Assert.Equal(1, st.ReadSocketTrayParam(ID))
                           ' Entry 4 of the socket tray parameters is changed and must come back
                           ' as 9 after the cache is renewed.
                           st.Item(4) = 9
                           Assert.Equal(1, st.WriteSocketTrayParam(LITE))
                           Dim arm As New mbTraceArmSysInfo(hnr, ID)
                           Assert.Equal(1, arm.ReadTraceArmSysInfo(ID))
                           arm.Item.TcuCoordOffsetX = 120
                           Assert.Equal(1, arm.WriteTraceArmSysInfo(ID))
                           FreshCache(hnr)
                           Dim st2 As New mbSocketTray(hnr, ID)
                           Assert.Equal(1, st2.ReadSocketTrayParam(ID))
                           Assert.Equal(9, st2.Item(4))
                           Dim arm2 As New mbTraceArmSysInfo(hnr, ID)
                           Assert.Equal(1, arm2.ReadTraceArmSysInfo(ID))
                           Assert.Equal(120, arm2.Item.TcuCoordOffsetX)
                           Dim tfm As New mbTraceFastenMonitor(hnr, ID)
                           Assert.Equal(1, tfm.ReadTraceFasteningMonitorSetting(ID))
                           ' False asks for no flash save; the write still reports 1.
                           Assert.Equal(1, tfm.WriteTraceFasteningMonitorSetting(ID, False))
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: PLC ladder comments and commands, written and read back.
    ''' </summary>
    <Fact>
    Public Sub PlcLadder()
        WithController(Sub(hnr, reg)
                           Dim plc As New mbPlcLadder(hnr, ID)
                           plc.CommentArr.Add("START")
                           plc.CommentArr.Add("STOP")
                           Assert.Equal(1, plc.WriteComment(ID))
                           ' A ladder command is one comma-separated string of fields.
                           Dim cmds As New ArrayList From {"0010,&,0011,=,0100"}
                           Assert.Equal(1, plc.WriteLadderCommand(ID, cmds))
                           FreshCache(hnr)
                           Dim back As New mbPlcLadder(hnr, ID)
                           Assert.Equal(1, back.ReadComment(ID))
                           Assert.Equal(New Object() {"START", "STOP"}, back.CommentArr.ToArray())
                           Dim got As New ArrayList
                           Assert.Equal(1, back.ReadLadderCommand(ID, got))
                           ' Read back, the command is split into its fields, followed by an empty
                           ' string as asserted.
                           Assert.Equal(New Object() {"0010", "&", "0011", "=", "0100", ""}, got.ToArray())
                       End Sub)
    End Sub

#End Region

#Region "Stored data: results, torque curves, statistics, system errors"

    ''' <summary>
    ''' Job: read results. Two records of items 1, 2 and 4 (channel) in file 3, newest first.
    ''' </summary>
    <Fact>
    Public Sub ReadResults()
        WithController(Sub(hnr, reg)
                           ' Item 4 selected by bit 1 of word 18 of the allocation block
                           reg.ExMF(2, 18).Value = 1
                           ' 50 selection flags with index 3 set choose item 4, so a record holds
                           ' items 1, 2 and 4.
                           Dim bitarr(49) As Integer
                           bitarr(3) = 1
                           ' Result pointer 2, no wrap; a record is 16 words
                           reg.IReg(13).Value = 2
                           For r As Integer = 0 To 1
                               ' Word 1 of a record carries item 1's value and word 3 item 4's:
                               ' record 0 holds 100 and 5, record 1 holds 101 and 6.
                               reg.ExMF(3, r * 16 + 1).Value = CUShort(100 + r)
                               reg.ExMF(3, r * 16 + 3).Value = CUShort(5 + r)
                           Next
                           Dim ra As New mbResultArea(hnr, False, ID)
                           Assert.Equal(1, ra.ReadResultData(ID, bitarr))
                           Dim recs As ArrayList = ra.GetResultArray()
                           Assert.Equal(2, recs.Count)
                           ' Newest first: recs(0) is record 1, whose third entry is item 4 with
                           ' 6.
                           Dim newest As ArrayList = recs(0)
                           Assert.Equal(101L, CLng(CType(newest(0), mbResultArea.ResultEntity).Value))
                           Assert.Equal(4, CType(newest(2), mbResultArea.ResultEntity).ItemNo)
                           Assert.Equal(6, CInt(CType(newest(2), mbResultArea.ResultEntity).Value))
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: torque curves. The latest result from the input registers (MonitorTrcInfo reports it
    ''' once the pointer moves), the last trace from file 20, and a stored OK trace with its
    ''' samples.
    ''' </summary>
    <Fact>
    Public Sub TorqueCurves()
        WithController(Sub(hnr, reg)
                           Dim tc As New mbTrqCurve(hnr, ID)
                           ' The result pointer's second word is 1 before the first call, and that
                           ' call reports 0.
                           reg.IReg(mbHnr2K.INPUT_RESULT_POINT + 1).Value = 1
                           Assert.Equal(0, tc.MonitorTrcInfo(ID))
                           reg.IReg(mbHnr2K.INPUT_TIGHTENING_ID + 1).Value = 77
                           reg.IReg(mbHnr2K.INPUT_LAST_FASTEN_CHANNEL).Value = 4
                           reg.IReg(mbHnr2K.INPUT_LAST_FASTEN_FINAL_TORQUE).Value = 250
                           PutDate(reg.IReg, mbHnr2K.INPUT_LAST_FASTEN_YEAR_MONTH, New DateTime(2024, 5, 6, 7, 8, 9))
                           ' Moving the pointer to 2 makes the next call report 1 and fill the
                           ' trace info from the input registers.
                           reg.IReg(mbHnr2K.INPUT_RESULT_POINT + 1).Value = 2
                           Assert.Equal(1, tc.MonitorTrcInfo(ID))
                           Dim live As mbTrqCurve.TrcInfoEntity = tc.GetTrcInfo()
                           Assert.Equal(77L, live.TightningId)
                           Assert.Equal(4, live.Channel)
                           Assert.Equal(250, live.FinalTrq)
                           Assert.Equal(New DateTime(2024, 5, 6, 7, 8, 9), live.YMDhms)

                           ' Last trace: tightening ID 78, final angle -15 (two registers)
                           reg.ExMF(20, mbHnr2K.EMF_LAST_TRC_TIGHTENING_ID + 1).Value = 78
                           ' The final angle takes two registers, high word first: FFFF and FFF1
                           ' form FFFFFFF1, which is -15.
                           reg.ExMF(20, mbHnr2K.EMF_LAST_TRC_FINAL_ANGLE).Value = &HFFFF
                           reg.ExMF(20, mbHnr2K.EMF_LAST_TRC_FINAL_ANGLE + 1).Value = &HFFF1
                           ' -1 reads the last trace; the tightening ID 78 comes from its second
                           ' word.
                           Assert.Equal(1, tc.ReadTrcInfo(ID, True, -1))
                           Assert.Equal(78L, tc.GetTrcInfo().TightningId)
                           Assert.Equal(-15L, tc.GetTrcInfo().FinalAngle)

                           ' OK trace 1 of ID 79: three samples, torque 10, 20, 30 at angles 1, 2, 3
                           reg.ExMF(20, mbHnr2K.EMF_OK_TRC1_TIGHTENING_ID + 1).Value = 79
                           reg.ExMF(20, mbHnr2K.EMF_OK_TRC1_POINTER).Value = 3
                           reg.ExMF(20, mbHnr2K.EMF_OK_TRC1_PEAK_TORQUE).Value = 30
                           reg.ExMF(20, mbHnr2K.EMF_OK_TRC1_MCH_NO).Value = 2
                           For i As Integer = 0 To 2
                               ' Each torque sample takes one word, each angle two, with the value
                               ' in the second word of the pair.
                               reg.ExMF(21, mbHnr2K.EMF_TRC1_TRQ1 + i).Value = CUShort(10 * (i + 1))
                               reg.ExMF(21, mbHnr2K.EMF_TRC1_ANG1 + i * 2 + 1).Value = CUShort(i + 1)
                           Next
                           ' No stored OK trace holds ID 80, so NO_DATA comes back.
                           Assert.Equal(mbStsCheck.NO_DATA, tc.ReadTrcInfo(ID, True, 80))
                           Assert.Equal(1, tc.ReadTrcInfo(ID, True, 79))
                           Dim hist As mbTrqCurve.TrcInfoEntity = tc.GetTrcInfo()
                           Assert.Equal(79L, hist.TightningId)
                           Assert.Equal(3, hist.TrcPointer)
                           Assert.Equal(30, hist.PeakTrq)
                           Assert.Equal(2, hist.MchNo)
                           Assert.Equal(1, tc.ReadTrqAngData(ID, True, 1))
                           Dim pts As ArrayList = tc.GetTrqAngDataArray()
                           Assert.Equal(3, pts.Count)
                           ' The samples come back in reverse: pts(0) is the last one seeded
                           ' (torque 30 at angle 3), pts(2) the first (torque 10).
                           Assert.Equal(30, CType(pts(0), mbTrqCurve.TrqAngEntity).Trque)
                           Assert.Equal(3L, CType(pts(0), mbTrqCurve.TrqAngEntity).Angle)
                           Assert.Equal(10, CType(pts(2), mbTrqCurve.TrqAngEntity).Trque)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: statistics of one channel: control-chart values and the stored samples, newest first.
    ''' </summary>
    <Fact>
    Public Sub ReadStatistics()
        WithController(Sub(hnr, reg)
                           Dim sampFile As Integer = mbHnr2K.EMF_STAT_SAMP_AREA_START
                           reg.ExMF(mbHnr2K.EMF_STAT_AREA, mbHnr2K.EMF_STAT_TRQ_X).Value = 321
                           ' Channel 1: pointer 2, no wrap; samples of 8 words in the first sample file
                           reg.ExMF(mbHnr2K.EMF_STAT_AREA, mbHnr2K.EMF_STAT_POINTER).Value = 2
                           For i As Integer = 0 To 1
                               ' Each sample takes 8 words: the date in the first three, one byte
                               ' per field as in PutDate, and the X torque at EMF_STAT_X_TRQ.
                               Dim b As Integer = i * 8
                               Dim d As New DateTime(2024, 1, 2 + i, 3, 4, 5)
                               reg.ExMF(sampFile, b).HiByte = CByte(d.Year - 2000) : reg.ExMF(sampFile, b).LoByte = CByte(d.Month)
                               reg.ExMF(sampFile, b + 1).HiByte = CByte(d.Day) : reg.ExMF(sampFile, b + 1).LoByte = CByte(d.Hour)
                               reg.ExMF(sampFile, b + 2).HiByte = CByte(d.Minute) : reg.ExMF(sampFile, b + 2).LoByte = CByte(d.Second)
                               reg.ExMF(sampFile, b + mbHnr2K.EMF_STAT_X_TRQ).Value = CUShort(50 + i)
                           Next
                           Dim stat As New mbStatistics(hnr, ID)
                           Assert.Equal(1, stat.ReadStatInfo(ID, 1))
                           Assert.Equal(321, stat.GetStatInfo().TrqX)
                           ' ReadStatSamp returns the number of samples read, here 2.
                           Assert.Equal(2, stat.ReadStatSamp(ID, 1))
                           ' Index 0 is the newest: sample 1, dated 3 January with X torque 51.
                           Dim newest As mbStatistics.StatSampEntity = stat.GetStatSampArr()(0)
                           Assert.Equal(51, newest.X_Trq)
                           Assert.Equal(New DateTime(2024, 1, 3, 3, 4, 5), newest.YMDhms)
                           Assert.Equal(1, newest.CH)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: system errors, newest first, then cleared.
    ''' </summary>
    <Fact>
    Public Sub SystemErrors()
        WithController(Sub(hnr, reg)
                           reg.IReg(mbHnr2K.INPUT_SYS_ERR_POINT).Value = 2
                           For i As Integer = 0 To 1
                               ' Each error slot takes INPUT_SYS_ERR_NUM registers from ERR01:
                               ' date in three registers, error code at +3, tool serial text from
                               ' +4.
                               Dim b As Integer = mbHnr2K.INPUT_SYS_ERR01_YEAR_MONTH + i * mbHnr2K.INPUT_SYS_ERR_NUM
                               PutDate(reg.IReg, b, New DateTime(2023, 12, 30 + i, 23, 59, 0))
                               reg.IReg(b + 3).Value = CUShort(40 + i)
                               PutText(reg.IReg, b + 4, "SER" & i.ToString)
                           Next
                           Dim se As New mbSysErr(hnr, ID)
                           ' ReadSysErr returns the count of errors read, and Item counts from 1,
                           ' newest first, so Item(1) is slot 1 (code 41, dated 31 December).
                           Assert.Equal(2, se.ReadSysErr(ID))
                           Assert.Equal(41, se.Item(1).ErrorCode)
                           Assert.Equal("SER1", se.Item(1).ToolSerial)
                           Assert.Equal(New DateTime(2023, 12, 31, 23, 59, 0), se.Item(1).DateAndTime)
                           Assert.Equal(40, se.Item(2).ErrorCode)
                           ' After InitSysErr clears the list, a new read finds no errors.
                           Assert.Equal(1, se.InitSysErr(ID))
                           Assert.Equal(0, se.ReadSysErr(ID))
                       End Sub)
    End Sub

#End Region

#Region "I/O"

    ''' <summary>
    ''' Job: the I/O monitor: inputs as the controller holds them, outputs written through.
    ''' </summary>
    <Fact>
    Public Sub IoMonitor()
        WithController(Sub(hnr, reg)
                           ' Inputs are indexed from IN01, so setting IN01 + 2 shows as InputIn(2)
                           ' while InputIn(1) stays 0.
                           reg.ISts(mbHnr2K.STATUS_IN01 + 2).Value = 1
                           reg.ISts(mbHnr2K.STATUS_EX_IN01).Value = 1
                           Dim io As New mbInOut(hnr, ID)
                           Assert.Equal(mbStsCheck.OK, io.ReadInput(ID))
                           Assert.Equal(CByte(1), io.InputIn(2).Status)
                           Assert.Equal(CByte(0), io.InputIn(1).Status)
                           Assert.Equal(CByte(1), io.InputExIn(0).Status)
                           Assert.Equal(mbStsCheck.OK, io.ReadCoil(ID))
                           ' CoilIn(5) corresponds to the controller's COIL_OUT01 + 5, where the
                           ' write lands.
                           io.CoilIn(5).Status = 1
                           Assert.Equal(mbStsCheck.OK, io.WriteCoil())
                           Assert.Equal(CByte(1), reg.Coil(mbHnr2K.COIL_OUT01 + 5).Value)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: virtual I/O: a virtual output reaches the controller's coil, a status comes back.
    ''' </summary>
    <Fact>
    Public Sub VirtualIo()
        WithController(Sub(hnr, reg)
                           reg.ISts(mbHnr2K.STATUS_READY).Value = 1
                           Dim vio As New mbVirtualIO(hnr, ID)
                           ' The virtual outputs must be read before they can be written.
                           Assert.Equal(mbStsCheck.NOT_READ, vio.WriteCoil())
                           Assert.Equal(1, vio.ReadCoil(ID))
                           vio.Out.Start = 1
                           Assert.Equal(1, vio.WriteCoil())
                           Assert.Equal(CByte(1), reg.Coil(mbHnr2K.COIL_START).Value)
                           Assert.Equal(1, vio.ReadInput(ID))
                           Assert.Equal(1, vio.Inp.Ready)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Job: the torque and angle monitor's check value, signed over two registers, low word first.
    ''' </summary>
    <Fact>
    Public Sub TorqueAndAngleCheckValue()
        WithController(Sub(hnr, reg)
                           ' The check value is two registers, low word first: FFFF and FA24 form
                           ' FFFFFA24, which is -1500.
                           reg.HReg(mbHnr2K.HOLD_CHECK_VALUE).Value = &HFA24
                           reg.HReg(mbHnr2K.HOLD_CHECK_VALUE + 1).Value = &HFFFF
                           Dim ta As New mbTrqAndAng(hnr, ID)
                           Assert.Equal(mbStsCheck.OK, ta.ReadCheckValue(ID))
                           Assert.Equal(-1500L, ta.CheckValue)
                       End Sub)
    End Sub

#End Region


#Region "Rules the jobs rest on"

    ''' <summary>
    ''' Signed 32-bit values over two registers: a negative value written through the cache reads
    ''' back the same, the unsigned reading gives its two's complement.
    ''' </summary>
    <Fact>
    Public Sub LongValuesOverTwoRegisters()
        ' A master built with only a cache and no port: the conversions below work on the cache
        ' alone.
        Using hnr As New mbHnr2K(New Modbus.modMbRegister(10, 10, 10, 10, 2, 10))
            ' -100 is FFFFFF9C; the high word FFFF goes to register 0 and the low word FF9C to
            ' register 1.
            hnr.ConvLongToHReg(ID, 0, -100)
            Assert.Equal(&HFFFFUS, hnr.GetMbRegister(ID).HReg(0).Value)
            Assert.Equal(&HFF9CUS, hnr.GetMbRegister(ID).HReg(1).Value)
            Assert.Equal(-100L, hnr.ConvHRegToSLong(ID, 0))
            ' Read as unsigned, the same two words give 2^32 - 100 = 4294967196.
            Assert.Equal(4294967196L, hnr.ConvHRegToULong(ID, 0))
            ' -40000 does not fit in one signed 16-bit register, so both words are needed to read
            ' it back.
            hnr.ConvLongToHReg(ID, 2, -40000)
            Assert.Equal(-40000L, hnr.ConvHRegToSLong(ID, 2))
            ' 70000 is above 65535, so in extended file 1 from register 2 the high word is 1 and
            ' the low word 4464.
            hnr.ConvLongToExMF(ID, 1, 2, 70000)
            Assert.Equal(70000L, hnr.ConvExMFToSLong(ID, 1, 2))
        End Using
    End Sub

    ''' <summary>
    ''' In file-system mode nothing goes out: transfers report success and leave the cache alone.
    ''' </summary>
    <Fact>
    Public Sub FileSystemModeSendsNothing()
        Using hnr As New mbHnr2K(New Modbus.modMbRegister(10, 10, 10, 300, 2, 10))
            ' The mode is set before OpenPort, which then reports success with no controller
            ' listening.
            hnr.FileSystemMode = True
            hnr.GetMbRegister(ID).HReg(3).Value = 9
            Assert.True(hnr.OpenPort(mbHnr2K.MODE_TCPIP))
            ' The read reports the 2 registers asked for, and the cached 9 is left as it was.
            Assert.Equal(2, hnr.ReadHoldingRegMulti(ID, 3, 2))
            Assert.Equal(9US, hnr.GetMbRegister(ID).HReg(3).Value)
            ' The coil write reports success while the cached coil stays 0.
            Assert.True(hnr.WriteCoilSingle(ID, 1, 1))
            Assert.Equal(CByte(0), hnr.GetMbRegister(ID).Coil(1).Value)
            Dim dt As New mbDateTime(hnr, ID)
            Assert.Equal(1, dt.WriteDateTime(ID, DateTime.Now))
        End Using
    End Sub

    ''' <summary>
    ''' A forced check sees the controller fastening (input register 15) and the teaching write is
    ''' refused with that code; an unforced check never reads it.
    ''' </summary>
    <Fact>
    Public Sub FasteningBlocksForcedChecks()
        WithController(Sub(hnr, reg)
                           ' With the fastening flag set on the controller, a forced check returns
                           ' FASTENING, an unforced one OK; once the flag is cleared the forced
                           ' check passes too.
                           reg.IReg(mbHnr2K.INPUT_FASTEN_EXEC_FLAG).Value = 1
                           Dim chk As New mbStsCheck(hnr, ID)
                           Assert.Equal(mbStsCheck.FASTENING, chk.CheckFastenExecFlag(ID, True))
                           Assert.Equal(mbStsCheck.OK, chk.CheckFastenExecFlag(ID, False))
                           reg.IReg(mbHnr2K.INPUT_FASTEN_EXEC_FLAG).Value = 0
                           Assert.Equal(mbStsCheck.OK, chk.CheckFastenExecFlag(ID, True))
                       End Sub)
    End Sub

    ''' <summary>
    ''' With the wrap flag set all 50 system-error slots are read, newest first across the wrap.
    ''' </summary>
    <Fact>
    Public Sub SystemErrorListWraps()
        WithController(Sub(hnr, reg)
                           ' Pointer 1 with the wrap flag set means every slot holds an error, and
                           ' slot 0 is the newest.
                           reg.IReg(mbHnr2K.INPUT_SYS_ERR_POINT).Value = 1
                           reg.IReg(mbHnr2K.INPUT_SYS_ERR_FLAG).Value = 1
                           For i As Integer = 0 To mbHnr2K.INPUT_SYS_ERR_MAX - 1
                               ' Each slot's number field holds its own index, so the order of the
                               ' list can be read from the codes.
                               reg.IReg(mbHnr2K.INPUT_SYS_ERR01_NUMBER + i * mbHnr2K.INPUT_SYS_ERR_NUM).Value = CUShort(i)
                           Next
                           Dim se As New mbSysErr(hnr, ID)
                           Assert.Equal(50, se.ReadSysErr(ID))
                           ' Item(1) is slot 0, Item(2) wraps back to slot 49, and Item(50) is
                           ' slot 1, the oldest.
                           Assert.Equal(0, se.Item(1).ErrorCode)
                           Assert.Equal(49, se.Item(2).ErrorCode)
                           Assert.Equal(1, se.Item(50).ErrorCode)
                           ' An empty date reads as no date
                           Assert.Equal(DateTime.MinValue, se.Item(1).DateAndTime)
                       End Sub)
    End Sub

#End Region

End Class
