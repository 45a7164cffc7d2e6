Imports Hnr2K

''' <summary>
''' Writes of the data groups that uploadSp sends after the programs: multi-channel flags, jobs,
''' I/O assignment, the four result assignments, ID information and fieldbus. Each is the mirror
''' of the downloadSp function of the same group in frmDownload.
''' </summary>
Partial Class frmUpload

    ''' <summary>
    ''' PortError results: 1 is a successful transfer, anything else an error.
    ''' </summary>
    Private Enum r
        OK = 1
        ERR = -1
    End Enum

    ''' <summary>
    ''' Writes the multi-channel flag of every channel. Returns 1 on success, else the error.
    ''' </summary>
    Private Function uploadSpMultiChFlag(ByVal id As Integer, ByVal ChUse() As Integer, ByVal MuCh() As STR_MUCHPARA) As Integer
        ' The second constructor argument is also passed as 1 to every other mb* object created in
        ' this file.
        Dim obj As New mbMultiCh(pMbHnr, 1)
        ' One value per MuCh element. ChUse is indexed with the same i, so it must have at least
        ' as many elements as MuCh.
        Dim arr(MuCh.Length - 1) As Integer
        For i As Integer = 0 To MuCh.Length - 1
            ' A channel in use whose iChannel is 1 sends 0, a channel in use with any other
            ' iChannel sends &HFFFF, and an unused channel sends 0. For example, ChUse = {1,1,0}
            ' and iChannel = {1,2,1} give {0, &HFFFF, 0}.
            arr(i) = If(ChUse(i) = 1, If(MuCh(i).iChannel = 1, 0, &HFFFF), 0)
        Next i
        ' All channels go out in one write, and its result is mapped through PortError like the
        ' other writes here.
        Dim ret As Integer = obj.WriteMultiChannelAll(id, arr)
        gOutPutLog(obj.LogMsg)
        Return PortError(ret, id, pname)
    End Function

    ''' <summary>
    ''' Writes each job marked Update = 1 whose job is in use. Returns 0 when none was sent, 1
    ''' when every write succeeded, -1 on the first failure.
    ''' </summary>
    Private Function uploadSpJob(ByVal id As Integer, ByRef jb As STR_JOBPARA, ByVal use() As Integer) As Integer
        ' Stays 0 unless at least one job is actually written, which is how the caller tells
        ' "nothing to send" from success.
        Dim ret As Integer = 0
        Dim rid As Integer
        Dim lastJob As Integer = -1
        Dim obj As New mbJobParam(pMbHnr, 1)

        ' A first pass finds the last flagged job, so the second loop can stop there and tell
        ' WriteJobParam which write is the final one. With no flags, lastJob stays -1 and the loop
        ' below never runs.
        For job As Integer = 0 To jb.Job.Length - 1
            If jb.Job(job).Update = 1 Then lastJob = job
        Next job
        For job As Integer = 0 To lastJob
            If jb.Job(job).Update <> 1 Then Continue For
            ' The controller numbers jobs from 1. The job's current record is read into obj.Item
            ' first, and only the fields and steps set below are replaced before it is written
            ' back.
            rid = PortError(obj.ReadJobParam(id, job + 1), id, pname)
            If rid <> 1 Then
                gOutPutLog("mbJobParam", "ReadJobParam", "ReadError")
                Return -1
            End If
            obj.Item.JobName = jb.Job(job).JOB01_JOB_NAME
            obj.Item.StartWaitTime = jb.Job(job).JOB01_START_WAIT_TIME
            obj.Item.JobEndTime = jb.Job(job).JOB01_JOB_END_TIME
            obj.Item.CountMethod = jb.Job(job).JOB01_COUNT_METHOD
            obj.Item.LineControlSel = jb.Job(job).JOB01_LINE_CONTROL_SELECT
            obj.Item.RepeatJob = jb.Job(job).JOB01_REPEAT_JOB
            obj.Item.ToolLoosing = jb.Job(job).JOB01_TOOL_LOOSING
            obj.Item.StepContinue = jb.Job(job).JOB01_STEP_CONTINUE
            obj.Item.ToolLocked = jb.Job(job).JOB01_TOOL_LOCKED
            ' Source steps 0 to 29 fill JobStep 1 to 30. CByte raises an OverflowException for a
            ' channel or batch size outside 0 to 255.
            For jn As Integer = 0 To 29
                obj.Item.JobStep(jn + 1).Channel = CByte(jb.Job(job).JobStep(jn).JOB01_STEP01_CH)
                obj.Item.JobStep(jn + 1).BatchSize = CByte(jb.Job(job).JobStep(jn).JOB01_STEP01_BATCH_SIZE)
            Next jn
            ' The second argument is True only for lastJob. With flags at indexes 2 and 5, jobs 3
            ' and 6 are written, and only the write of job 6 passes True.
            rid = obj.WriteJobParam(job + 1, job = lastJob)
            gOutPutLog(obj.LogMsg)
            ' On failure, jobs already written have their flag cleared, while this job and any
            ' later ones keep Update = 1.
            If PortError(rid, id, pname) <> 1 Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & obj.LogMessage)
                Return -1
            End If
            ' Clearing the flag keeps a later upload from sending this job again.
            jb.Job(job).Update = 0
            ret = 1
        Next job
        Return ret
    End Function

    ''' <summary>
    ''' Writes the I/O assignment when it was changed, each line converted to the controller's
    ''' address (the mirror of downloadSpIO). Returns 0 on success, -1 on error.
    ''' </summary>
    Private Function uploadSpIO(ByRef pro As STR_PROJECT, ByRef spdl As STR_SPINDLE, ByRef ioa As STR_IOASSIGN) As Integer
        ' An unchanged assignment returns 0, the same value as a successful write.
        If ioa.Update <> 1 Then Return 0
        ' The station address comes from the spindle's system parameters, not from an argument.
        Dim id As Integer = spdl.SysPara.S_PRM_CODE_ADDRESS
        Dim obj As New mbIoAssign(pMbHnr, 1)
        ' The current assignment is read first, so any parts of obj.Item not overwritten below
        ' keep the controller's values.
        If PortError(obj.ReadIoAssign(id), id, pname) <> 1 Then Return -1
        ' Each group is converted by IOAssignIOToCtrl, with CTR_INPUT0 as the base for inputs and
        ' CTR_OUTPUT0 for outputs. The loop bounds are the group size constants, so each source
        ' array must be at least that long.
        For ii As Integer = 0 To CNTIOINCNTMAX - 1
            obj.Item.CntIn(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_CNTIN01(ii), CTR_INPUT0)
        Next ii
        For ii As Integer = 0 To CNTIOOUTCNTMAX - 1
            obj.Item.CntOut(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_CNTOUT01(ii), CTR_OUTPUT0)
        Next ii
        For ii As Integer = 0 To EXIOINCNTMAX - 1
            obj.Item.ExIn(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_EXIN01(ii), CTR_INPUT0)
        Next ii
        ' The two relay outputs come from the first two elements of IO_ALLOCATION_RY01.
        obj.Item.RY01 = IOAssignIOToCtrl(ioa.IO_ALLOCATION_RY01(0), CTR_OUTPUT0)
        obj.Item.RY02 = IOAssignIOToCtrl(ioa.IO_ALLOCATION_RY01(1), CTR_OUTPUT0)
        For ii As Integer = 0 To RMIOINCNTMAX - 1
            obj.Item.RmIn(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_RMIN01(ii), CTR_INPUT0)
        Next ii
        For ii As Integer = 0 To RMIOOUTCNTMAX - 1
            obj.Item.RmOut(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_RMOUT01(ii), CTR_OUTPUT0)
        Next ii
        For ii As Integer = 0 To TCUIOINCNTMAX - 1
            obj.Item.TcuIn(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_TCU_IN01(ii), CTR_INPUT0)
        Next ii
        For ii As Integer = 0 To TCUIOOUTCNTMAX - 1
            obj.Item.TcuOut(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_TCU_OUT01(ii), CTR_OUTPUT0)
        Next ii
        For ii As Integer = 0 To TCUEXIOINCNTMAX - 1
            obj.Item.TcuExIn(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_TCU_EXIN01(ii), CTR_INPUT0)
        Next ii
        For ii As Integer = 0 To TCUEXIOOUTCNTMAX - 1
            obj.Item.TcuExOut(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_TCU_EXOUT01(ii), CTR_OUTPUT0)
        Next ii
        For ii As Integer = 0 To TCUSWCNTMAX - 1
            obj.Item.TcuSw(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_TCU_SW1(ii), CTR_INPUT0)
        Next ii
        For ii As Integer = 0 To TCULEDCNTMAX - 1
            obj.Item.TcuLed(ii) = IOAssignIOToCtrl(ioa.IO_ALLOCATION_TCU_LED1(ii), CTR_OUTPUT0)
        Next ii
        ' The write receives the project's file version converted to Integer.
        Dim rid As Integer = obj.WriteIoAssign(CInt(pro.isFileVer))
        gOutPutLog(obj.LogMsg)
        If PortError(rid, id, pname) <> 1 Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & obj.LogMessage)
            Return -1
        End If
        ioa.Update = 0
        Return 0
    End Function

    ''' <summary>
    ''' Item numbers of a result assignment as the controller lists them (1 and 2 first, then
    ''' each assigned item), and the bit positions of the items.
    ''' </summary>
    Private Sub ResultAllocArrays(ByRef pro As STR_PROJECT, ByRef res As STR_RESULTASSIGN, ByRef arr() As Integer, ByRef bitmap() As Integer)
        ' Items 1 and 2 always head the list, whatever DataA holds.
        Dim lst As New List(Of Integer) From {1, 2}
        For k As Integer = 0 To res.DataA.Length - 1
            ' Assigned items are shifted by 2 to follow the two fixed items, and entries of 0 or
            ' less are skipped. For example, DataA = {3, 0, 7} gives arr = {1, 2, 5, 9}.
            If res.DataA(k) > 0 Then lst.Add(res.DataA(k) + 2)
        Next k
        arr = lst.ToArray
        ' ReDim allocates a fresh array of RESULTASSIGNCNTMAX + 2 zeros. Slots 0 and 1 stay 0, and
        ' slot ii + 2 takes GL_ResultAssign(ii).BitPos, so bitmap is indexed the same way as the
        ' shifted item numbers.
        ReDim bitmap(pro.RESULTASSIGNCNTMAX - 1 + 2)
        For ii As Integer = 0 To pro.RESULTASSIGNCNTMAX - 1
            bitmap(ii + 2) = GL_ResultAssign(ii).BitPos
        Next ii
    End Sub

    ''' <summary>
    ''' Writes one result assignment (block: 0 basic, 1 fastening monitor, 2 torque monitor,
    ''' 3 trace history) when it was changed. Returns 0 on success, -1 on error.
    ''' </summary>
    Private Function uploadSpResultBlock(ByRef pro As STR_PROJECT, ByVal id As Integer, ByRef res As STR_RESULTASSIGN, ByVal block As Integer) As Integer
        ' A missing DataA is treated like an unchanged assignment, and the Update flag is left as
        ' it is.
        If res.Update <> 1 OrElse res.DataA Is Nothing Then Return 0
        Dim arr() As Integer = Nothing
        Dim bitmap() As Integer = Nothing
        ' unLimit is True only when the model's inspection-torque flag is set and the version
        ' check also passes.
        Dim unLimit As Boolean = _ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro, 0, "")
        Dim obj As New mbResultArea(pMbHnr, unLimit, 1)
        Dim rid As Integer
        ResultAllocArrays(pro, res, arr, bitmap)
        ' Case Else handles block 3 and any other value.
        Select Case block
            Case 0 : rid = obj.WriteBlock0ResultAlloc(id, arr, bitmap)
            Case 1 : rid = obj.WriteBlock5FasResultAlloc(id, arr, bitmap)
            Case 2 : rid = obj.WriteBlock5TrqResultAlloc(id, arr, bitmap)
            Case Else : rid = obj.WriteBlock5TrcHistoryAlloc(id, arr, bitmap)
        End Select
        If PortError(rid, id, pname) <> 1 Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & obj.LogMessage)
            Return -1
        End If
        ' The flag is cleared only after a successful write.
        res.Update = 0
        Return 0
    End Function

    ''' <summary>
    ''' Each of the four wrappers only fixes the block number. isPara6 is not passed on.
    ''' </summary>
    Private Function uploadSpResult(ByRef pro As STR_PROJECT, ByVal id As Integer, ByRef res As STR_RESULTASSIGN, ByVal isPara6 As Boolean) As Integer
        Return uploadSpResultBlock(pro, id, res, 0)
    End Function

    Private Function uploadSpResult2(ByRef pro As STR_PROJECT, ByVal id As Integer, ByRef res As STR_RESULTASSIGN, ByVal isPara6 As Boolean) As Integer
        Return uploadSpResultBlock(pro, id, res, 1)
    End Function

    Private Function uploadSpResult3(ByRef pro As STR_PROJECT, ByVal id As Integer, ByRef res As STR_RESULTASSIGN, ByVal isPara6 As Boolean) As Integer
        Return uploadSpResultBlock(pro, id, res, 2)
    End Function

    Private Function uploadSpResult4(ByRef pro As STR_PROJECT, ByVal id As Integer, ByRef res As STR_RESULTASSIGN, ByVal isPara6 As Boolean) As Integer
        Return uploadSpResultBlock(pro, id, res, 3)
    End Function

    ''' <summary>
    ''' Writes the ID information areas when they were changed. Returns 0 on success, -1 on error.
    ''' </summary>
    Private Function uploadSpIDInfo(ByRef pro As STR_PROJECT, ByRef spdl As STR_SPINDLE) As Integer
        If spdl.IdInfo.Update <> 1 Then Return 0
        Dim id As Integer = spdl.SysPara.S_PRM_CODE_ADDRESS
        Dim cnt As Integer = 0
        ' CheckID500 returns the flag given to mbIdAssign and, through the ByRef argument, sets
        ' cnt to the number of areas to copy.
        Dim newId As Boolean = Models.ModelProcess_IDAreaAssign.CheckID500(pro, spdl, cnt)
        Dim obj As New mbIdAssign(pMbHnr, newId, 1)
        ' The controller's current ID areas are read first. With cnt = 0 the loop is skipped, and
        ' that read-back data is written unchanged.
        If PortError(obj.ReadIdAssign(id), id, pname) <> 1 Then Return -1
        ' Source areas are numbered from 0, while obj.Item is numbered from 1.
        For jn As Integer = 0 To cnt - 1
            obj.Item(jn + 1).Id = spdl.IdInfo.IDInfoArea(jn).ID_AREA1_ID
            obj.Item(jn + 1).Job = spdl.IdInfo.IDInfoArea(jn).ID_AREA1_JOB
            obj.Item(jn + 1).Channel = spdl.IdInfo.IDInfoArea(jn).ID_AREA1_CHANNEL
            obj.Item(jn + 1).MultiChannel = spdl.IdInfo.IDInfoArea(jn).ID_AREA1_MULTI_CHANNEL
        Next jn
        If PortError(obj.WriteIdAssign(), id, pname) <> 1 Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & obj.LogMessage)
            Return -1
        End If
        spdl.IdInfo.Update = 0
        Return 0
    End Function

    ''' <summary>
    ''' Writes the fieldbus parameters and bit maps when they were changed (the mirror of
    ''' downloadSpFieldbus). Returns 0 on success, -1 on error.
    ''' </summary>
    Private Function uploadSpFieldbus(ByRef pro As STR_PROJECT, ByVal id As Integer, ByRef fieldbus As STR_FIELDBUSIOASSIGN, ByRef para As STR_SYSPARA) As Integer
        ' When the fieldbus is unavailable, nothing is written and Update stays 1.
        If fieldbus.Update <> 1 OrElse pro.IsFieldBusAvailable = False Then Return 0
        Dim obj As New mbFieldBus(pMbHnr, 1)
        ' This read result is compared with 1 directly, not passed through PortError as the other
        ' calls are.
        If obj.ReadParam(id, pro.ControllerType) <> 1 Then Return -1
        obj.Param.FieldType = para.S_PRM_FIELD_TYPE
        obj.Param.FieldByteOrder = para.S_PRM_FIELD_BYTE_ORDER
        obj.Param.FieldInByteLen = para.S_PRM_FIELD_IN_BYTE_LENGTH
        obj.Param.FieldOutByteLen = para.S_PRM_FIELD_OUT_BYTE_LENGTH
        ' The node, baud rate and address settings are copied only for controller types at or
        ' after Handy2000 in the enum's order. Earlier types keep the values just read.
        If pro.ControllerType >= Enum_ControllerType.Handy2000 Then
            obj.Param.DvicenetMacID = para.S_PRM_DVICENET_MACID
            obj.Param.DvicenetBaudrate = para.S_PRM_DVICENET_BAUDRATE
            obj.Param.ProfibusNodeAddress = para.S_PRM_PROFIBUS_NODE_ADDRESS
            obj.Param.CCLinkStationNumber = para.S_PRM_CCLINK_STATION_NUMBER
            obj.Param.CCLinkBaudRate = para.S_PRM_CCLINK_BAUD_RATE
            obj.Param.EthernetIPIPAddress = para.S_PRM_ETHERNETIPandPROFINET_IPADDRESS
        End If
        ' Parameters are written before the bit maps are read. A later failure leaves the
        ' parameters already written and Update still set.
        If PortError(obj.WriteParam(False, pro.ControllerType), id, pname) <> 1 Then Return -1
        If PortError(obj.ReadBitMap(id), id, pname) <> 1 Then Return -1
        ' BitMapList refills the object's input and output lists in place before WriteBitMap sends
        ' them.
        BitMapList(fieldbus.FIELDBUS_INPUT_BITMAP, FIELDBUSINBITMAPCNTMAX, obj.InpMapList)
        BitMapList(fieldbus.FIELDBUS_OUTPUT_BITMAP, FIELDBUSOUTBITMAPCNTMAX, obj.OutMapList)
        If PortError(obj.WriteBitMap(id), id, pname) <> 1 Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & obj.LogMessage)
            Return -1
        End If
        fieldbus.Update = 0
        Return 0
    End Function

    ''' <summary>
    ''' The entries of a bit map as downloadSpFieldbus packs them: each entry (data type, register
    ''' type, byte count, address) at the slot where the entries before it end; BIT_SPACE marks an
    ''' empty slot.
    ''' </summary>
    Private Sub BitMapList(ByVal bitmap() As UInteger, ByVal cnt As Integer, ByVal list As ArrayList)
        ' The list is emptied first, so it ends up holding only the entries decoded from this
        ' bitmap.
        list.Clear()
        Dim i As Integer = 0
        ' i counts slots, not entries. Only slots where an entry starts are read, so bitmap needs
        ' at least cnt elements.
        Do While i < cnt
            Dim v As UInteger = bitmap(i)
            If v = BIT_SPACE Then
                i += 1
                Continue Do
            End If
            Dim ent As New mbFieldBus.FieldbusBitMapEntity
            ' Bits 31 to 28 hold the data type, 27 to 24 the register type, 23 to 16 the byte
            ' count and 15 to 0 the address. For example, &H41020010 gives data type 4, register
            ' type 1, byte count 2 and address 16.
            ent.DataType = CInt((v >> 28) And &HFUI)
            ent.RegisterType = CInt((v >> 24) And &HFUI)
            ent.ByteNum = CInt((v >> 16) And &HFFUI)
            ent.Address = CInt(v And &HFFFFUI)
            list.Add(ent)
            ' The low three bits of the data type set how many slots the entry covers. The next
            ' entry is read at the slot where this one ends, and the slots in between are never
            ' examined.
            Select Case ent.DataType And &H7
                Case 1
                    i += 8
                Case 4
                    ' Here the entry covers 8 slots per byte, with at least one byte counted, so a
                    ' byte count of 0 still advances 8 slots. In the example above, byte count 2
                    ' advances i by 16.
                    i += 8 * Math.Max(ent.ByteNum And &H7F, 1)
                Case 2
                    i += 16
                Case 3
                    i += 32
                ' Any other data type covers a single slot, so every branch moves i forward and
                ' the loop ends.
                Case Else
                    i += 1
            End Select
        Loop
    End Sub

End Class
