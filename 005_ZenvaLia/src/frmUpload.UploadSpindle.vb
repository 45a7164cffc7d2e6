' Sends one spindle's settings from the project model to its controller at
' spdl.SysPara.S_PRM_CODE_ADDRESS as a fixed sequence of stages. uploadSp first reads the
' controller's system parameters into sysPara and refreshes its system info, and the same sysPara
' object is filled and written back later in the system-parameter stage. Before the stages run,
' channels, jobs and trace jobs that the master spindle MasSpdl marks unused are reset in spdl.
' Each stage runs only while ret is 0, and on success it clears the matching Update flags and
' copies the current data into the *Prev fields.
Partial Class frmUpload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pro and spdl are changed in place: Update flags are cleared, *Prev copies are refreshed,
    ''' unused channels are reset and pro.Upload_TraceArm_TreeView is set. MasSpdl is only read, for
    ''' its ChUse, JobUse, TraceJobUse and multi-channel tables. spd_Num only feeds isOverType6_2,
    ''' and SHSoftVersion only feeds the inspection-torque check. The method returns 0 when every
    ''' stage passes or the unit prompt is declined, -1 when its own reads or writes fail, or
    ''' otherwise the first nonzero result of a sub-upload.
    ''' </summary>
    Private Function uploadSp(ByRef pro As STR_PROJECT, ByRef spdl As STR_SPINDLE, ByRef MasSpdl As STR_SPINDLE, _
                              ByVal hnrSysInf As Hnr2K.mbSysInfo, ByVal pName As String, ByVal bPNameCopy As Boolean, ByVal cName As String, _
                              ByVal bCNameCopy As Boolean, ByVal spd_Num As Integer, ByVal SHSoftVersion As String) As Integer


        ' Stage status. Every later stage checks it, so the first nonzero value skips the rest and
        ' is returned. Sub-uploads mix conventions: some report success as 1, which is reset to 0
        ' at their call site, and others report it as 0. Each call site therefore keeps its own
        ' normalisation.
        Dim ret As Integer = 0
        Dim sysPara As Hnr2K.mbSysParam
        Dim res As Integer
        ' Set only when all 99 channels were reset from the master's use table. Together with
        ' isUploadProgParaMultiCh and isUploadMultiChBit it decides whether the channel bitmap
        ' stage runs.
        Dim isUploadTorquePara As Boolean = False
        Dim isUploadProgParaMultiCh As Boolean = False
        Dim isUploadMultiChBit As Boolean = False

        ' isUpploadBite is set under exactly the same condition as isUploadTorquePara, and it is
        ' also tested only in the channel bitmap gate.
        Dim isUpploadBite As Boolean = False
        ' isUpploadJob and isUpploadTraceJob let a 0 from the job or trace-job upload still reach
        ' its bitmap step, but only when all 99 entries were reset.
        Dim isUpploadJob As Boolean = False
        Dim isUpploadTraceJob As Boolean = False


        Dim isUploadTorquePara6 As Boolean
        Dim isUploadTorquePara7 As Boolean
        ' isUploadTorquePara6 is handed to the program, multi-channel and all four result uploads.
        ' It starts from the inspection-torque mode combined with isLiteMoreVer14 using
        ' SHSoftVersion. isUploadTorquePara7 repeats the check with an empty version argument.
        isUploadTorquePara6 = IIf(_ModelFunctionLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(GL_System.Project(PIdx), 0, SHSoftVersion), True, False)
        isUploadTorquePara7 = IIf(_ModelFunctionLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(GL_System.Project(PIdx), 0, ""), True, False)
        ' After this gate, isUploadTorquePara6 stays True only when both checks passed. For
        ' example, the mode on, the SHSoftVersion check True and the second check False ends with
        ' False.
        If isUploadTorquePara7 = False And isUploadTorquePara6 Then
            isUploadTorquePara6 = False
        End If
        'Set loger parameter
        Dim sendToLoggerMethod As Integer = 0 'COM
        ' The values this read leaves in sysPara.Item stay in place until the system-parameter
        ' stage. That stage overwrites only the members it assigns before writing sysPara back.
        sysPara = New Hnr2K.mbSysParam(pMbHnr, 1)
        res = sysPara.ReadSysParam(spdl.SysPara.S_PRM_CODE_ADDRESS, pro.ControllerType, Nothing)
        ' PortError's result is what gets tested, here and after every later read or write; only 1
        ' counts as success. A failed read ends the method with -1 before anything is written to
        ' the controller.
        res = PortError(res, spdl.SysPara.S_PRM_CODE_ADDRESS, pName)
        If res <> 1 Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & sysPara.LogMessage)
            gOutPutLog("mbSysParam", "ReadSysParam", "ReadError")
            Return -1
        End If

        ' Controller types 1 and above also have their system info read and written back with a
        ' file system version. Types below 1 skip this step.
        If pro.ControllerType >= 1 Then
            Dim sysInfo As Hnr2K.mbSysInfo
            Dim rtFncSysInfo As Object

            sysInfo = New Hnr2K.mbSysInfo(pMbHnr, 1)
            rtFncSysInfo = sysInfo.ReadSysInfo(spdl.SysPara.S_PRM_CODE_ADDRESS)
            If Not rtFncSysInfo Then
                gOutPutLog("mbSysInfo", "ReadSysInfo", "ReadError")
                Return -1
            End If

            ' An empty version is filled from the export table for Lite or CordLess controllers:
            ' the table length minus one, formatted as four digits, so an 8-entry table gives
            ' "0007". Other controller types keep the empty string and write it as is.
            If spdl.SysInfo.strFileSysVer = "" Then
                Select Case pro.ControllerType
                    Case Enum_ControllerType.Handy2000Lite
                        spdl.SysInfo.strFileSysVer = (Export_FileSystemVersion.Length - 1).ToString("0000")
                    Case Enum_ControllerType.Handy2000CordLess
                        spdl.SysInfo.strFileSysVer = (Export_FileSystemVersion_Zigbee.Length - 1).ToString("0000")
                End Select
            End If

            sysInfo.Item.FileSystemVersion = spdl.SysInfo.strFileSysVer

            sysInfo.WriteSystemInfo(spdl.SysPara.S_PRM_CODE_ADDRESS, True)

        End If

        'Unit
        If sysPara.Item.Unit <> spdl.SysPara.S_PRM_UNIT Then
            ' A unit on the controller that differs from the project's unit raises message 19, and
            ' any reply other than 6 stops the upload here.
            If gMsgOut(19, "") <> 6 Then
                ' sendToLoggerMethod is 0, so the comparison is False and CInt(False) is 0.
                ' Declining therefore returns the same 0 as a full success, with nothing written.
                Return CInt(sendToLoggerMethod = 1)
            End If
        End If

        gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "UploadSp Read End")

        'Upload Parameter
        If ret = 0 Then

            'Project name
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Project Name processing...")
            ' The project name goes to block 4 only for tightening spindles (Type 1) when
            ' bPNameCopy is set. The stored value has its null padding trimmed before the
            ' comparison, so an identical name causes no write, and a failed write returns -1 at
            ' once.
            If spdl.Type = 1 Then
                If bPNameCopy Then
                    If pName <> hnrSysInf.Item.Block4FreeArea.Trim(vbNullChar) Then
                        If hnrSysInf.WriteBlock4Area(spdl.SysPara.S_PRM_CODE_ADDRESS, pName, True) = False Then
                            gOutPutLog(hnrSysInf.LogMsg)
                            Return -1
                        End If
                    End If
                End If
            End If
            ' The controller name is written for any spindle Type when bCNameCopy is set and the
            ' name differs from block 0 with its nulls trimmed.
            If bCNameCopy Then
                If cName <> hnrSysInf.Item.Block0ControllerName.Trim(vbNullChar) Then
                    If hnrSysInf.WriteBlock0ControllerName(spdl.SysPara.S_PRM_CODE_ADDRESS, cName, True) = False Then
                        gOutPutLog(hnrSysInf.LogMsg)
                        Return -1
                    End If
                End If
            End If

        End If

        '---------------------------------------------------
        '親機連動OFFの場合、以下の条件を満たす場合、使用していないCHを初期化する
        '（Programming Parameters / Multi CH / JOB を使用しないデータ）
        '---------------------------------------------------
        If ret = 0 Then
            ' The resets follow the master spindle's use tables, not spdl's own, and change only
            ' spdl's in-memory data. The stages below are what send the reset values to the
            ' controller. Open spindles (Type 0) skip all of this.
            If spdl.Type = 1 Then                   'open 0 or tightening 1
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Data do not use the [Program Parameters / Multi CH / JOB] is to be initialized processing...")

                Dim InitChCnt As Integer = 0
                Dim InitJobCnt As Integer = 0
                Dim InitTraceJobCnt As Integer = 0
                Dim UseChCnt As Integer = 0
                Dim setUpdateFlg As Integer
                ' Computed once from the tool model and passed to ChInitData for every channel
                ' reset in the loop.
                Dim isPlusOnlyTool As Boolean = IsPluseOnlyTool(spdl.Tool.strModel)

                ' Each of the 99 channels (0 to 98) is handled by its MasSpdl.ChUse value. A value
                ' of 0 resets the channel and counts it in InitChCnt. A value of 1 with a master
                ' multi-channel entry of 1 resets the channel but keeps its name. A value of 1
                ' otherwise leaves it untouched. Any other ChUse value matches neither branch.
                For Cnt As Integer = 0 To 98              'CH count

                    If MasSpdl.ChUse(Cnt) = 0 Then
                        'Multi Parameters other processing
                        setUpdateFlg = spdl.ProgPara.CH(Cnt).Update
                        ChInitData(spdl, Cnt, isPlusOnlyTool)
                        spdl.ProgPara.CH(Cnt).Update = setUpdateFlg
                        InitChCnt = InitChCnt + 1
                        UseChCnt = UseChCnt + 1
                    End If

                    If MasSpdl.ChUse(Cnt) = 1 Then
                        Dim strChannelName As String = spdl.ProgPara.CH(Cnt).CH01_CHANNEL_NAME
                        If MasSpdl.MuChPara(Cnt).iChannel = 1 Then
                            ' Channels the master uses as multi-channel entries are reset too, but
                            ' their name survives. Forcing Update to 1 makes the program upload
                            ' send the reset data.
                            ChInitData(spdl, Cnt, isPlusOnlyTool)
                            spdl.ProgPara.CH(Cnt).CH01_CHANNEL_NAME = strChannelName
                            spdl.ProgPara.CH(Cnt).Update = 1
                        Else
                            UseChCnt = UseChCnt + 1
                        End If
                    End If
                Next Cnt

                ' Only a count of 99, meaning every channel was unused, sets both flags. With 98
                ' unused channels and one in use, both stay False.
                If InitChCnt = 99 Then      'CH count
                    isUploadTorquePara = True
                End If
                If InitChCnt = 99 Then      'CH count
                    isUpploadBite = True
                End If

                ' Jobs whose master JobUse is 0 are reset with Init(Cnt), again keeping their
                ' Update flag. Only InitJobCnt = 99 marks the whole job table as reset.
                For Cnt As Integer = 0 To 98

                    If MasSpdl.JobUse(Cnt) = 0 Then
                        setUpdateFlg = spdl.JobPara.Job(Cnt).Update
                        spdl.JobPara.Job(Cnt).Init(Cnt)
                        spdl.JobPara.Job(Cnt).Update = setUpdateFlg
                        InitJobCnt = InitJobCnt + 1
                    End If
                Next Cnt

                If InitJobCnt = 99 Then
                    isUpploadJob = True
                End If
                ' Trace jobs follow the same rule using MasSpdl.TraceJobUse, with their own count
                ' and flag.
                For Cnt As Integer = 0 To 98

                    If MasSpdl.TraceJobUse(Cnt) = 0 Then
                        setUpdateFlg = spdl.TraceJobPara.Job(Cnt).Update
                        spdl.TraceJobPara.Job(Cnt).Init(Cnt)
                        spdl.TraceJobPara.Job(Cnt).Update = setUpdateFlg
                        InitTraceJobCnt = InitTraceJobCnt + 1
                    End If
                Next Cnt

                If InitTraceJobCnt = 99 Then
                    isUpploadTraceJob = True
                End If
            End If
        End If

        'TCU coordinate offset data upload 7.9.0
        If isOverType4(spdl, pro.ControllerType) AndAlso ((GroupBoxSysInfo.Enabled And CheckBoxTraceArmSysInfo.Checked) Or spdl.TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG) Then
            ' The TCU offsets are sent to spindles where isOverType4 holds in two cases: the
            ' system-info group box is enabled with the trace-arm box checked, or spdl asks for
            ' the offsets to be cleared. This stage does not test ret, which is still 0 at this
            ' point.
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "TCU coordinate offset processing...")
            Dim TraceArmSysInfo As New Hnr2K.mbTraceArmSysInfo(pMbHnr, 1)

            res = TraceArmSysInfo.ReadTraceArmSysInfo(spdl.SysPara.S_PRM_CODE_ADDRESS)
            res = PortError(res, spdl.SysPara.S_PRM_CODE_ADDRESS, pName)
            ' A failed read ends the method with -1 immediately.
            If res <> 1 Then
                gOutPutLog("mbTraceArmSysInfo", "ReadTraceArmSysInfo", "ReadError")

                Return -1
            End If

            ' Only the three offsets are replaced before the write. Every other Item member goes
            ' back exactly as ReadTraceArmSysInfo left it.
            TraceArmSysInfo.Item.TcuCoordOffsetX = spdl.TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X
            TraceArmSysInfo.Item.TcuCoordOffsetY = spdl.TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y
            TraceArmSysInfo.Item.TcuCoordOffsetZ = spdl.TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z

            res = TraceArmSysInfo.WriteTraceArmSysInfo(spdl.SysPara.S_PRM_CODE_ADDRESS)
            gOutPutLog(TraceArmSysInfo.LogMsg)
            res = PortError(res, spdl.SysPara.S_PRM_CODE_ADDRESS, pName)
            ' A failed write only sets ret to -1, so the method goes on and every later stage that
            ' tests ret is skipped.
            If res <> 1 Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & TraceArmSysInfo.LogMessage)
                ret = -1
            End If

        End If

        'PFCS Setup Data upload
        If ret = 0 AndAlso pro.ControllerType >= 1 Then
            ' PFCS setup is sent only for controller types 1 and above, only while ret is 0, and
            ' only when its Update flag is 1. A failed read returns -1 at once.
            If spdl.PFCSSetupData.Update = 1 Then

                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "PFCS upload processing...")
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "PFCS upload start")

                Dim PFCSSetup As New Hnr2K.mbPFCSSetup(pMbHnr, 1)

                res = PFCSSetup.ReadPFCSSetup(spdl.SysPara.S_PRM_CODE_ADDRESS)
                res = PortError(res, spdl.SysPara.S_PRM_CODE_ADDRESS, pName)
                If res <> 1 Then
                    gOutPutLog("mbPFCSSetup", "ReadPFCSSetup", "ReadError")

                    Return -1
                End If

                If res = 1 Then

                    With spdl.PFCSSetupData
                        PFCSSetup.Item.PFCS_SELECT = .PFCS_SELECT
                        PFCSSetup.Item.EH2_PORT_NUMBER = .EH2_PORT_NUMBER
                        PFCSSetup.Item.MACHINE_ID_SELECT = .MACHINE_ID_SELECT
                        PFCSSetup.Item.DEVICE_SELECT = .DEVICE_SELECT
                        PFCSSetup.Item.DESTINATION_IP_ADDRESS1 = .DESTINATION_IP_ADDRESS1
                        PFCSSetup.Item.DESTINATION_IP_ADDRESS2 = .DESTINATION_IP_ADDRESS2
                        PFCSSetup.Item.DESTINATION_IP_ADDRESS3 = .DESTINATION_IP_ADDRESS3
                        PFCSSetup.Item.DESTINATION_IP_ADDRESS4 = .DESTINATION_IP_ADDRESS4
                        PFCSSetup.Item.DESTINATION_PORT_NUMBER = .DESTINATION_PORT_NUMBER
                        PFCSSetup.Item.TIMEOUT_WAITING_FOR_ACK = .TIMEOUT_WAITING_FOR_ACK
                        PFCSSetup.Item.TIMEOUT_RECEIVED_ACK_FROM_PFCS = .TIMEOUT_RECEIVED_ACK_FROM_PFCS
                        PFCSSetup.Item.TIMEOUT_TIME_TO_CONNECT = .TIMEOUT_TIME_TO_CONNECT
                        PFCSSetup.Item.RETRY_RECEIVED_NAK = .RETRY_RECEIVED_NAK
                        PFCSSetup.Item.RETRY_TIME_OUT = .RETRY_TIME_OUT
                        PFCSSetup.Item.AVI_BARCODE_SELECT = .AVI_BARCODE_SELECT
                        PFCSSetup.Item.PFCS_MACHIN_ID = .PFCS_MACHINE_ID
                    End With

                    res = PFCSSetup.WritePFCSSetup(spdl.SysPara.S_PRM_CODE_ADDRESS, True)
                    gOutPutLog(PFCSSetup.LogMsg)
                    res = PortError(res, spdl.SysPara.S_PRM_CODE_ADDRESS, pName)
                    ' Success clears Update and copies the data into PFCSSetupDataPrev. Failure
                    ' logs the message and sets ret to -1, which skips all later gated stages.
                    If res = 1 Then
                        spdl.PFCSSetupData.Update = 0
                        spdl.PFCSSetupDataPrev = spdl.PFCSSetupData
                    Else
                        SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & PFCSSetup.LogMessage)

                        ret = -1
                    End If
                Else
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & PFCSSetup.LogMessage)

                    ret = -1
                End If
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "PFCS upload end")
            End If
        End If

        'Socket Tray Setting data
        'Over ver. 7.5.0
        If pro.IsSocketTrayAvailable Then
            If ret = 0 Then
                ' The two socket tray uploads are chained: the parameter upload runs only if the
                ' setting upload returned 0.
                ret = uploadSpSocketTraySetting(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.SocketTraySetupData)
            End If

            'Socket Tray Parameter data
            'Over ver. 7.11.0
            If ret = 0 Then
                ret = uploadSpSocketTraySysPara(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.SocketTraySetupData)
            End If
        Else
            ' Without socket tray support both socket-tray update flags are cleared so they do not
            ' stay pending. This happens even when an earlier stage has already set ret to -1.
            spdl.SocketTraySetupData.UpdateSysInfo = 0
            spdl.SocketTraySetupData.UpdatePara = 0
            gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Skip Socket Tray parameter upload")
        End If

        'System Parameter
        If ret = 0 Then
            ' A single WriteSysParam call carries the system parameters, the tool LED assignments
            ' and the trace-arm system parameters. A change flagged in any one of the three
            ' therefore sends all three.
            If spdl.SysPara.Update = 1 Or _
               spdl.ToolLedAssign.Update = 1 Or _
               spdl.TraceArmSysPara.Update = 1 Then

                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "System parameter upload processing...")
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "System parameter upload start")

                ' sPara is passed to WriteSysParam. Its element 0 is True only when socket tray is
                ' available and stays False otherwise.
                Dim sPara(0) As Boolean
                If pro.IsSocketTrayAvailable Then
                    sPara(0) = True
                End If


                ' Each Item member is filled from spdl. Any member not assigned in this stage
                ' keeps the value read at the start of the method.
                sysPara.Item.CodeAddr = spdl.SysPara.S_PRM_CODE_ADDRESS
                sysPara.Item.Unit = spdl.SysPara.S_PRM_UNIT
                sysPara.Item.ExGearSelect = spdl.SysPara.S_PRM_EX_GEAR_SELECT
                sysPara.Item.ExGearRatio = spdl.SysPara.S_PRM_EX_GEAR_RATIO
                sysPara.Item.SystemSpan = spdl.SysPara.S_PRM_SYSTEM_SPAN
                sysPara.Item.SpanSelect = spdl.SysPara.S_PRM_SPAN_SELECT
                sysPara.Item.SystemAngSpan = spdl.SysPara.S_PRM_SYSTEM_ANG_SPAN
                sysPara.Item.AngSpanSelect = spdl.SysPara.S_PRM_ANG_SPAN_SELECT
                sysPara.Item.RvsTrqLimit = spdl.SysPara.S_PRM_RVS_TRQ_LIMIT
                sysPara.Item.PreCalCheck = spdl.SysPara.S_PRM_PRCAL_CHECK
                sysPara.Item.SafetyLevel = spdl.SysPara.S_PRM_SAFETY_LEVEL
                sysPara.Item.SafetyTime = spdl.SysPara.S_PRM_SAFETY_TIME
                sysPara.Item.ChContSelect = spdl.SysPara.S_PRM_CH_CONT_SELECT

                sysPara.Item.ScanerSelect = spdl.SysPara.S_PRM_ID_SELECT
                sysPara.Item.IdPosition = spdl.SysPara.S_PRM_ID_POSITION
                sysPara.Item.IdLock = spdl.SysPara.S_PRM_ID_LOCK

                sysPara.Item.Counter = spdl.SysPara.S_PRM_COUNTER
                sysPara.Item.TrcSample = spdl.SysPara.S_PRM_TRC_SAMPLE
                sysPara.Item.TrcStartPoint = spdl.SysPara.S_PRM_TRC_START_POINT
                sysPara.Item.TrcOver = spdl.SysPara.S_PRM_TRC_OVER

                ' Ramp gain, tool cycle monitor and start-off delay are sent only when
                ' isOverType6_2 holds for this project and spindle number. Otherwise each is sent
                ' as 0.
                If isOverType6_2(pro, spd_Num) = True Then
                    sysPara.Item.TrqRampGain = spdl.SysPara.S_PRM_TRQ_RAMP_GAIN
                    sysPara.Item.ToolCycleMonitor = spdl.SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR
                    sysPara.Item.STgOffDl = spdl.SysPara.S_PRM_START_OFF_DELAY_TIME
                Else
                    sysPara.Item.TrqRampGain = 0
                    sysPara.Item.ToolCycleMonitor = 0
                    sysPara.Item.STgOffDl = 0
                End If

                ' Tool light is sent only to cordless controllers; every other type gets 0.
                If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                    sysPara.Item.ToolLight = spdl.SysPara.S_PRM_TOOL_LIGHT
                Else
                    sysPara.Item.ToolLight = 0
                End If

                sysPara.Item.PlcDataLen = spdl.SysPara.S_PRM_PLC_DATA_LENGTH
                sysPara.Item.PlcStopBit = spdl.SysPara.S_PRM_PLC_STOP_BIT
                ' The project's PC1 settings fill the controller's Pc2 members, and its PC2
                ' settings fill the Pc1 members.
                sysPara.Item.Pc2Select = spdl.SysPara.S_PRM_PC1_SELECT
                sysPara.Item.Pc2Baudrate = spdl.SysPara.S_PRM_PC1_BOARDRATE
                sysPara.Item.Pc2Parity = spdl.SysPara.S_PRM_PC1_PARITY
                sysPara.Item.Pc2DataLen = spdl.SysPara.S_PRM_PC1_DATA_LENGTH
                sysPara.Item.Pc2StopBit = spdl.SysPara.S_PRM_PC1_STOP_BIT
                sysPara.Item.Pc2DataOut = spdl.SysPara.S_PRM_PC1_DATA_OUT
                sysPara.Item.Pc1Select = spdl.SysPara.S_PRM_PC2_SELECT
                sysPara.Item.Pc1Baudrate = spdl.SysPara.S_PRM_PC2_BOARDRATE
                sysPara.Item.Pc1Parity = spdl.SysPara.S_PRM_PC2_PARITY

                sysPara.Item.Pc1DataLen = spdl.SysPara.S_PRM_PC2_DATA_LENGTH
                sysPara.Item.Pc1StopBit = spdl.SysPara.S_PRM_PC2_STOP_BIT
                ' Project indices 0 to 3 map to Item members 1 to 4 for the IP address, the subnet
                ' mask and the gateway.
                sysPara.Item.TcpIpAddr1 = spdl.SysPara.S_PRM_TCPIP_IP_ADDRESS0
                sysPara.Item.TcpIpAddr2 = spdl.SysPara.S_PRM_TCPIP_IP_ADDRESS1
                sysPara.Item.TcpIpAddr3 = spdl.SysPara.S_PRM_TCPIP_IP_ADDRESS2
                sysPara.Item.TcpIpAddr4 = spdl.SysPara.S_PRM_TCPIP_IP_ADDRESS3
                sysPara.Item.TcpIpMask1 = spdl.SysPara.S_PRM_TCPIP_SUB_NET_MASK0
                sysPara.Item.TcpIpMask2 = spdl.SysPara.S_PRM_TCPIP_SUB_NET_MASK1
                sysPara.Item.TcpIpMask3 = spdl.SysPara.S_PRM_TCPIP_SUB_NET_MASK2
                sysPara.Item.TcpIpMask4 = spdl.SysPara.S_PRM_TCPIP_SUB_NET_MASK3
                sysPara.Item.TcpIpGateway1 = spdl.SysPara.S_PRM_TCPIP_GATEWAY0
                sysPara.Item.TcpIpGateway2 = spdl.SysPara.S_PRM_TCPIP_GATEWAY1
                sysPara.Item.TcpIpGateway3 = spdl.SysPara.S_PRM_TCPIP_GATEWAY2
                sysPara.Item.TcpIpGateway4 = spdl.SysPara.S_PRM_TCPIP_GATEWAY3
                sysPara.Item.TcpIpAliveTime = spdl.SysPara.S_PRM_TCPIP_ALIVE_TIME
                sysPara.Item.FieldType = spdl.SysPara.S_PRM_FIELD_TYPE
                sysPara.Item.FieldByteOrder = spdl.SysPara.S_PRM_FIELD_BYTE_ORDER
                sysPara.Item.FieldInByteLen = spdl.SysPara.S_PRM_FIELD_IN_BYTE_LENGTH
                sysPara.Item.FieldOutByteLen = spdl.SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH
                sysPara.Item.Statictics = spdl.SysPara.S_PRM_STATICTICS
                sysPara.Item.Multispindle = spdl.SysPara.S_PRM_MULTISPINDLE
                sysPara.Item.JudgeOutTime = spdl.SysPara.S_PRM_JUDGE_OUT_TIME
                sysPara.Item.BuzzerSelect = spdl.SysPara.S_PRM_BUZZER_SELECT
                sysPara.Item.ToolSwSelect = spdl.SysPara.S_PRM_TOOL_SW_SELECT
                sysPara.Item.MltSyncTightning = spdl.SysPara.S_PRM_MLT_SYNC_TIGHTENING
                sysPara.Item.MltSyncLoosening = spdl.SysPara.S_PRM_MLT_SYNC_LOOSENING
                sysPara.Item.MltSyncContinue = spdl.SysPara.S_PRM_MLT_SYNC_CONTINUE
                sysPara.Item.MltSyncTime = spdl.SysPara.S_PRM_MLT_SYNC_TIME
                sysPara.Item.ToolRotationSwSelect = spdl.SysPara.S_PRM_TOOL_ROTATION_SW_SELECT

                ' The trace-arm table, lengths, leads and pulse values come from
                ' spdl.TraceArmSysPara, which is why its Update flag also triggers this stage.
                sysPara.Item.TableSelect = spdl.TraceArmSysPara.S_PRM_TABLE_SELECT
                sysPara.Item.Length1 = spdl.TraceArmSysPara.S_PRM_LENGTH1
                sysPara.Item.Length2 = spdl.TraceArmSysPara.S_PRM_LENGTH2
                sysPara.Item.Length2Offset = spdl.TraceArmSysPara.S_PRM_LENGTH2_OFFSET
                sysPara.Item.ArmType = spdl.TraceArmSysPara.S_PRM_ARM_TYPE
                sysPara.Item.XLead = spdl.TraceArmSysPara.S_PRM_X_LEAD
                sysPara.Item.YLead = spdl.TraceArmSysPara.S_PRM_Y_LEAD
                sysPara.Item.ZLead = spdl.TraceArmSysPara.S_PRM_Z_LEAD
                sysPara.Item.XPuls = spdl.TraceArmSysPara.S_PRM_X_PULS
                sysPara.Item.YPuls = spdl.TraceArmSysPara.S_PRM_Y_PULS
                sysPara.Item.ZPuls = spdl.TraceArmSysPara.S_PRM_Z_PULS

                Dim setValue As Integer
                ' ConvertToolLedAssignData returns its result through setValue, always with False
                ' as the third argument. Because setValue is reused, each result must be stored in
                ' Item before the next call.
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_TOOL_CW_LED, False)
                sysPara.Item.ToolCWLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_TOOL_CCW_LED, False)
                sysPara.Item.ToolCCWLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_SYS_ERROR_LED, False)
                sysPara.Item.SysErrorLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_RESET_LED, False)
                sysPara.Item.ResetLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_OK_LED, False)
                sysPara.Item.OKLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_HIGH_NG_LED, False)
                sysPara.Item.HighNGLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_LOW_NG_LED, False)
                sysPara.Item.LowNGLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_JOB_OK_LED, False)
                sysPara.Item.JobOKLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_JOB_NG_LED, False)
                sysPara.Item.JobNGLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_NX_OK_LED, False)
                sysPara.Item.NxOKLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_NX_NG_LED, False)
                sysPara.Item.NxNGLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_LOCK_LED, False)
                sysPara.Item.LockLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_TOOL_LOCK_LED, False)
                sysPara.Item.ToolLockLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_CH_INVALID_LED, False)
                sysPara.Item.ChInvalidLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_JOB_INVALID_LED, False)
                sysPara.Item.JobInvalidLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_ID_INVALID_LED, False)
                sysPara.Item.IdInvalidLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED, False)
                sysPara.Item.TightenInvalidLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_REV_INVALID_LED, False)
                sysPara.Item.RevInvalidLed = setValue
                ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_POS_INVALID_LED, False)
                sysPara.Item.PosInvalidLed = setValue

                'wireless assign
                If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                    ' The five wireless LED assignments are set only on cordless controllers.
                    ' Other types leave those Item members as they were read.
                    ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED, False)
                    sysPara.Item.WirelessNotConnectLed = setValue
                    ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_BATTERY_EMPTY_LED, False)
                    sysPara.Item.BatteryEmptyLed = setValue
                    ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED, False)
                    sysPara.Item.SendingResultDataLed = setValue
                    ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_BATTERY_ALARM_LED, False)
                    sysPara.Item.BatteryAlarmLed = setValue
                    ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_UPDATING_PARAM_LED, False)
                    sysPara.Item.UpdatingParamLed = setValue
                End If

                'socket tray assign
                If pro.IsSocketTrayAvailable Then
                    ' The socket-tray-not-ready LED is assigned only when socket tray is
                    ' available; otherwise that member keeps its read value.
                    ConvertToolLedAssignData(setValue, spdl.ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED, False)
                    sysPara.Item.SocketTrayNotReadyLed = setValue
                End If

                sysPara.Item.DvicenetMacID = spdl.SysPara.S_PRM_DVICENET_MACID
                sysPara.Item.DvicenetBaudrate = spdl.SysPara.S_PRM_DVICENET_BAUDRATE
                sysPara.Item.ProfibusNodeAddress = spdl.SysPara.S_PRM_PROFIBUS_NODE_ADDRESS
                sysPara.Item.CCLinkStationNumber = spdl.SysPara.S_PRM_CCLINK_STATION_NUMBER
                sysPara.Item.CCLinkBaudRate = spdl.SysPara.S_PRM_CCLINK_BAUD_RATE
                sysPara.Item.EthernetIPIPAddress = spdl.SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS

                ' The flag is reset first, so a value from an earlier upload never lingers. It
                ' becomes True only when a trace-arm table is selected (nonzero) and channel
                ' control select is 2 or 3. For example, table 1 with select 1 leaves it False.
                pro.Upload_TraceArm_TreeView = False
                If (spdl.TraceArmSysPara.S_PRM_TABLE_SELECT <> 0) AndAlso ((spdl.SysPara.S_PRM_CH_CONT_SELECT = 2) Or (spdl.SysPara.S_PRM_CH_CONT_SELECT = 3)) Then
                    pro.Upload_TraceArm_TreeView = True
                End If

                ' startAddr is the first argument to WriteSysParam: 3, or 4 for spindles where
                ' isOverType4 holds.
                Dim startAddr As Integer = 3
                If isOverType4(spdl, pro.ControllerType) = True Then '---v.5.00
                    startAddr = 4
                End If

                If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                    ' Display-off, power-off, battery and wireless settings are assigned only for
                    ' cordless controllers.
                    sysPara.Item.DisplayOffTime = spdl.SysPara.S_PRM_DISPLAY_OFF_TIME
                    sysPara.Item.PowerOffTime = spdl.SysPara.S_PRM_POWER_OFF_TIME
                    sysPara.Item.BatteryAlarmLevel = spdl.SysPara.S_PRM_BATTERY_ALARM_LEVEL
                    sysPara.Item.BatteryErrorLevel = spdl.SysPara.S_PRM_BATTERY_ERROR_LEVEL
                    sysPara.Item.WirelessChannel = spdl.SysPara.S_PRM_WIRELESS_CHANNEL
                    sysPara.Item.WirelessTxPower = spdl.SysPara.S_PRM_WIRELESS_TX_POWER
                    sysPara.Item.WirelessCommErrSel = spdl.SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT
                End If

                ' The write receives startAddr, the controller type and sPara, and its result goes
                ' through PortError like the reads do.
                res = sysPara.WriteSysParam(startAddr, pro.ControllerType, sPara, True)

                '★check sys para
                res = PortError(res, spdl.SysPara.S_PRM_CODE_ADDRESS, pName)
                ' Success clears all three Update flags and refreshes all three *Prev copies,
                ' matching the three-way trigger above. Failure sets ret to -1.
                If res = 1 Then
                    spdl.SysPara.Update = 0
                    spdl.SysParaPrev = spdl.SysPara
                    spdl.ToolLedAssign.Update = 0
                    spdl.ToolLedAssignPrev = spdl.ToolLedAssign
                    '★Traceのシステムパラメタをまとめてるフラグ
                    spdl.TraceArmSysPara.Update = 0
                    spdl.TraceArmSysParaPrev = spdl.TraceArmSysPara
                Else
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & sysPara.LogMessage)
                    gOutPutLog(sysPara.LogMsg)
                    ret = -1
                End If

                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "System parameter upload end")
            End If
        End If

        If ret = 0 Then
            If spdl.Type = 1 Then                   'open 0 or tightening 1
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Program parameter upload processing...")
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload ProPara start")
                ' uploadSpProg reports success as 1. That value becomes 0 here after all 99
                ' channels are copied into ProgParaPrev and isUploadProgParaMultiCh is set. A 0
                ' also lets later stages run but skips both the copy and the flag, and any other
                ' value stops the remaining stages.
                ret = uploadSpProg(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ProgPara, MasSpdl.ChUse, spdl.MuChPara, isUploadTorquePara6)

                ' there is return from uploadSp
                If ret = 1 Then
                    ret = 0
                    isUploadProgParaMultiCh = True

                    For i As Integer = 0 To 98
                        spdl.ProgParaPrev.CH(i) = spdl.ProgPara.CH(i)
                    Next
                End If
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload ProPara end")

            End If
        End If

        If ret = 0 Then
            If spdl.Type = 1 Then                   'open 0 or tightening 1
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Multh Ch Parameter upload processing...")
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload Multi ProPara start")
                ' The multi-channel path has two steps. uploadSpProgMultiOnly must return 1 before
                ' uploadSpMultiCh runs, and only a 1 from that second call sets isUploadMultiChBit
                ' and refreshes MuChParaPrev.
                ret = uploadSpProgMultiOnly(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ProgPara, MasSpdl.ChUse, spdl.MuChPara, isUploadTorquePara6)

                ' there is return from uploadSp
                If ret = 1 Then

                    For i As Integer = 0 To 98
                        spdl.ProgParaPrev.CH(i) = spdl.ProgPara.CH(i)
                    Next

                    ret = uploadSpMultiCh(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.MuChPara, MasSpdl.ChUse)

                    If ret = 1 Then
                        isUploadMultiChBit = True
                        ' Each MuChParaPrev entry is re-initialised and then copied field by
                        ' field: 9 results, 8 stage channels and 8 stage torques, plus the
                        ' data-out and logger-prohibit settings.
                        For ch As Integer = 0 To 98
                            spdl.MuChParaPrev(ch).Init()

                            spdl.MuChParaPrev(ch).Update = spdl.MuChPara(ch).Update
                            spdl.MuChParaPrev(ch).iChannel = spdl.MuChPara(ch).iChannel
                            spdl.MuChParaPrev(ch).iBatCount = spdl.MuChPara(ch).iBatCount
                            spdl.MuChParaPrev(ch).iBatCountMethod = spdl.MuChPara(ch).iBatCountMethod
                            spdl.MuChParaPrev(ch).iBatSize = spdl.MuChPara(ch).iBatSize
                            spdl.MuChParaPrev(ch).iToolLock = spdl.MuChPara(ch).iToolLock
                            spdl.MuChParaPrev(ch).iStageStop = spdl.MuChPara(ch).iStageStop
                            For i As Integer = 0 To 8
                                spdl.MuChParaPrev(ch).iResult(i) = spdl.MuChPara(ch).iResult(i)
                            Next
                            For i As Integer = 0 To 7
                                spdl.MuChParaPrev(ch).iStageCh(i) = spdl.MuChPara(ch).iStageCh(i)
                                spdl.MuChParaPrev(ch).iStageTrq(i) = spdl.MuChPara(ch).iStageTrq(i)     'v.1.04
                            Next
                            '---aded v.3.12
                            spdl.MuChParaPrev(ch).iDataOut = spdl.MuChPara(ch).iDataOut
                            '---aded v.3.12
                            '---aded v.4.00
                            spdl.MuChParaPrev(ch).iLoggerProhibitDataOut = spdl.MuChPara(ch).iLoggerProhibitDataOut
                            '---aded v.4.00
                        Next
                    End If
                End If
                ' A 1 left from either call becomes 0. A 0 from uploadSpProgMultiOnly also
                ' continues, without the second call being made.
                If ret = 1 Then
                    ret = 0
                End If
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload Multi ProPara end")
            End If
        End If

        'Upload Ch Bitmap
        If ret = 0 AndAlso spdl.Type = 1 Then
            ' The channel bitmap is sent only when ChUseUpdate is 1 and one of the four flags was
            ' set earlier. Otherwise ChUseUpdate stays 1.
            If spdl.ChUseUpdate = 1 AndAlso (isUploadMultiChBit Or isUploadProgParaMultiCh _
                                             Or isUploadTorquePara Or isUpploadBite) Then

                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "CH Bitmap upload processing...")
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload Ch bitmap start")

                ' uploadSpMultiChFlag signals success with 1, but uploadSpChBitmap signals it with
                ' 0, so only a 0 from the bitmap clears ChUseUpdate. A 0 from the flag upload
                ' skips the bitmap and lets later stages run.
                ret = uploadSpMultiChFlag(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ChUse, spdl.MuChPara)

                If ret = 1 Then
                    ret = uploadSpChBitmap(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ChUse)
                    If ret = 0 Then
                        spdl.ChUseUpdate = 0
                    End If
                End If

                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload Ch bitmap end")
            End If
        End If

        'Upload Job
        If ret = 0 Then
            If spdl.Type = 1 Then                   'open 0 or tightening 1
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Job upload processing...")
                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload job para start")
                ' A 1 from uploadSpJob counts as success. A 0 counts only when every job was reset
                ' (isUpploadJob). Then the job bitmap is sent if JobUseUpdate is 1, and a 0 from
                ' that call clears the flag and copies the jobs into JobParaPrev.
                ret = uploadSpJob(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.JobPara, MasSpdl.JobUse)

                ' there is return from uploadSp
                If ret = 1 Or (isUpploadJob And ret = 0) Then
                    If spdl.JobUseUpdate = 1 Then
                        ret = uploadSpJobBitmap(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.JobUse)

                        If ret = 0 Then
                            spdl.JobUseUpdate = 0

                            ' The copy covers 99 jobs, with their header fields and 30 steps each
                            ' (channel and batch size).
                            For i As Integer = 0 To 98
                                spdl.JobParaPrev.Job(i).Update = spdl.JobPara.Job(i).Update
                                spdl.JobParaPrev.Job(i).No = spdl.JobPara.Job(i).No

                                spdl.JobParaPrev.Job(i).JOB01_JOB_NAME = spdl.JobPara.Job(i).JOB01_JOB_NAME
                                spdl.JobParaPrev.Job(i).JOB01_START_WAIT_TIME = spdl.JobPara.Job(i).JOB01_START_WAIT_TIME
                                spdl.JobParaPrev.Job(i).JOB01_JOB_END_TIME = spdl.JobPara.Job(i).JOB01_JOB_END_TIME     'add v.1.03
                                spdl.JobParaPrev.Job(i).JOB01_COUNT_METHOD = spdl.JobPara.Job(i).JOB01_COUNT_METHOD
                                spdl.JobParaPrev.Job(i).JOB01_LINE_CONTROL_SELECT = spdl.JobPara.Job(i).JOB01_LINE_CONTROL_SELECT   'add v.1.03
                                spdl.JobParaPrev.Job(i).JOB01_REPEAT_JOB = spdl.JobPara.Job(i).JOB01_REPEAT_JOB
                                spdl.JobParaPrev.Job(i).JOB01_TOOL_LOOSING = spdl.JobPara.Job(i).JOB01_TOOL_LOOSING     'add v.1.03
                                spdl.JobParaPrev.Job(i).JOB01_STEP_CONTINUE = spdl.JobPara.Job(i).JOB01_STEP_CONTINUE
                                spdl.JobParaPrev.Job(i).JOB01_TOOL_LOCKED = spdl.JobPara.Job(i).JOB01_TOOL_LOCKED     'add v.1.03

                                For ii As Integer = 0 To 29
                                    spdl.JobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_CH = spdl.JobPara.Job(i).JobStep(ii).JOB01_STEP01_CH
                                    spdl.JobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_BATCH_SIZE = spdl.JobPara.Job(i).JobStep(ii).JOB01_STEP01_BATCH_SIZE
                                Next

                            Next
                        End If
                    End If
                End If

                ' A 1 still left from uploadSpJob, for example when JobUseUpdate was 0, becomes 0
                ' so that later stages run.
                If ret = 1 Then
                    ret = 0
                End If

                gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload job para end")
            End If
        End If

        '★If other types (Job Trace )
        If ret = 0 AndAlso isOverType4(spdl, pro.ControllerType) Then    'v.5.00
            '--- added. v.4.02----
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Trace Job upload processing...")
            gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload trace job para start")
            ' Trace jobs go only to spindles where isOverType4 holds, whatever their Type. They
            ' follow the job pattern: uploadSpTraceJob receives the whole spdl, and a 0 from the
            ' trace bitmap clears TraceJobUseUpdate.
            ret = uploadSpTraceJob(spdl, MasSpdl.TraceJobUse)

            ' there is return from uploadSp
            If ret = 1 Or (isUpploadTraceJob And ret = 0) Then
                If spdl.TraceJobUseUpdate = 1 Then
                    ret = uploadSpTraceJobBitmap(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.TraceJobUse)

                    If ret = 0 Then
                        spdl.TraceJobUseUpdate = 0

                        ' The trace job copy covers 99 jobs with 63 steps each, including both
                        ' tolerances and the X, Y and Z positions.
                        For i As Integer = 0 To 98
                            spdl.TraceJobParaPrev.Job(i).Update = spdl.TraceJobPara.Job(i).Update
                            spdl.TraceJobParaPrev.Job(i).No = spdl.TraceJobPara.Job(i).No

                            spdl.TraceJobParaPrev.Job(i).JOB01_JOB_NAME = spdl.TraceJobPara.Job(i).JOB01_JOB_NAME
                            'v.5.01 add
                            spdl.TraceJobParaPrev.Job(i).JOB01_SEAQUENCE = spdl.TraceJobPara.Job(i).JOB01_SEAQUENCE
                            spdl.TraceJobParaPrev.Job(i).JOB01_START_WAIT_TIME = spdl.TraceJobPara.Job(i).JOB01_START_WAIT_TIME
                            '---
                            spdl.TraceJobParaPrev.Job(i).JOB01_JOB_END_TIME = spdl.TraceJobPara.Job(i).JOB01_JOB_END_TIME     'add v.1.03
                            spdl.TraceJobParaPrev.Job(i).JOB01_COUNT_METHOD = spdl.TraceJobPara.Job(i).JOB01_COUNT_METHOD
                            spdl.TraceJobParaPrev.Job(i).JOB01_LINE_CONTROL_SELECT = spdl.TraceJobPara.Job(i).JOB01_LINE_CONTROL_SELECT   'add v.1.03
                            spdl.TraceJobParaPrev.Job(i).JOB01_REPEAT_JOB = spdl.TraceJobPara.Job(i).JOB01_REPEAT_JOB
                            spdl.TraceJobParaPrev.Job(i).JOB01_TOOL_LOOSING = spdl.TraceJobPara.Job(i).JOB01_TOOL_LOOSING     'add v.1.03
                            spdl.TraceJobParaPrev.Job(i).JOB01_TOOL_LOCKED = spdl.TraceJobPara.Job(i).JOB01_TOOL_LOCKED     'add v.1.03

                            'tightening job para
                            spdl.TraceJobParaPrev.Job(i).JOB01_END_POSITION = spdl.TraceJobPara.Job(i).JOB01_END_POSITION
                            spdl.TraceJobParaPrev.Job(i).JOB01_POSITION_MONITOR = spdl.TraceJobPara.Job(i).JOB01_POSITION_MONITOR

                            For ii As Integer = 0 To 62 'v.5.00
                                spdl.TraceJobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_CH = spdl.TraceJobPara.Job(i).JobStep(ii).JOB01_STEP01_CH
                                spdl.TraceJobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_TOLERANCE1 = spdl.TraceJobPara.Job(i).JobStep(ii).JOB01_STEP01_TOLERANCE1
                                spdl.TraceJobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_TOLERANCE2 = spdl.TraceJobPara.Job(i).JobStep(ii).JOB01_STEP01_TOLERANCE2
                                spdl.TraceJobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_XPOS = spdl.TraceJobPara.Job(i).JobStep(ii).JOB01_STEP01_XPOS
                                spdl.TraceJobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_YPOS = spdl.TraceJobPara.Job(i).JobStep(ii).JOB01_STEP01_YPOS
                                spdl.TraceJobParaPrev.Job(i).JobStep(ii).JOB01_STEP01_ZPOS = spdl.TraceJobPara.Job(i).JobStep(ii).JOB01_STEP01_ZPOS
                            Next
                        Next
                    End If
                End If
            End If

            ' As with jobs, a leftover 1 becomes 0 so that the remaining stages run.
            If ret = 1 Then
                ret = 0
            End If

            gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload trace job para end")
        End If
        '--------------------------------

        'Upload IO
        If ret = 0 Then
            ' From here on each sub-upload's result becomes ret unchanged, so each one must return
            ' 0 for the next to run. The first nonzero result is what the method returns.
            ret = uploadSpIO(pro, spdl, spdl.IOAssign)

        End If

        'Upload Result Output
        If ret = 0 Then
            ' The four result-output uploads all receive isUploadTorquePara6 and run in order:
            ' result 1, 2, 3, then the LAN result output.
            ret = uploadSpResult(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign, isUploadTorquePara6)
        End If

        'Upload Result Output2
        If ret = 0 Then
            ret = uploadSpResult2(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign2, isUploadTorquePara6)
        End If

        'Upload Result Output3
        If ret = 0 Then
            ret = uploadSpResult3(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign3, isUploadTorquePara6)
        End If

        'Upload Lan Result Output
        If ret = 0 Then
            ret = uploadSpResult4(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign4, isUploadTorquePara6)
        End If

        '★v5.00
        If ret = 0 AndAlso spdl.Type = 1 Then                   'open 0 or tightening 1
            ' ID info is uploaded only for tightening spindles, and the call gets the whole spdl.
            ret = uploadSpIDInfo(pro, spdl)
        End If

        'Upload Fieldbus IO
        If ret = 0 Then
            ' The fieldbus upload receives spdl.SysPara alongside the IO assignment.
            ret = uploadSpFieldbus(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.FieldbusIOAssign, spdl.SysPara)
        End If

        'Upload Plc Ladder
        If ret = 0 Then
            ' The PLC ladder upload receives its data plus the whole spdl.
            ret = uploadSpPlcLadderData(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.PlcData, spdl)
        End If
        'v4.2b 4.3
        'Trace Job Tightening monitoring data
        If ret = 0 AndAlso spdl.Type = 1 Then                   'open 0 or tightening 1
            ' Tightening-monitor data goes only to tightening spindles where isOverType4 holds.
            If isOverType4(spdl, pro.ControllerType) Then    'Add opt Tightening charactaristic v.4.00.00q
                ret = uploadSpTraceFasteningMoniSetting(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.TraceFastenMonitorData)
            End If
        End If

        ' This is 0 when all stages passed. Otherwise it is -1 from this method's own checks or
        ' the value of the first sub-upload that failed.
        Return ret
    End Function
End Class
