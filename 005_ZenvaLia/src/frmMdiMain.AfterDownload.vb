' Copies a controller configuration already downloaded into the shared GL_DownloadPro buffer into
' a project slot of GL_System, then refreshes the project tabs and display. afterDownload_common
' either creates a new project (pIdx = -1) or overwrites the existing project at pIdx. It clears
' the Update flags in the download buffer before copying, so the project receives the downloaded
' data with those flags at 0. It fills each Prev field from the same downloaded source as its
' current counterpart. For a ready trace arm whose coordinate offsets reach ±20000, the user may
' choose to add those offsets into the trace job step positions and zero them, which marks the
' affected data as changed. GL_DownloadPro must be fully populated before the call, and the
' project tab control must hold one page per project with the project index in each page's Tag.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.Runtime.InteropServices
Imports System.Data.SQLite
Imports Modbus

Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Installs GL_DownloadPro into GL_System: pIdx = -1 creates a new project slot, and any other
    ''' value names the existing project to overwrite. The download buffer is also modified here, in
    ''' two places: its Update flags are reset, and ChInitData runs on its unused channels.
    ''' </summary>
    Private Sub afterDownload_common(ByVal pIdx As Integer)
        Dim i As Integer, ii As Integer, ik As Integer
        Dim k As Integer, jj As Integer
        Dim isr As Integer
        Dim isp As Integer, m As Integer
        Dim o As Integer, p As Integer, q As Integer
        ' pn is the new project's number plus one, isp is the target project index, and isr is the
        ' spindle index in each loop.
        Dim pn As Integer

        Dim ToolModel As MdlHNRHeader.STR_TOOLMODEL
        Dim bPlucOnlyTool As Boolean
        ' A freshly initialised tool model goes to projectNew, so a new project has a default tool
        ' until Tool is copied from the download near the end of the spindle loop.
        ToolModel = New MdlHNRHeader.STR_TOOLMODEL
        ToolModel.Init()

        If pIdx = -1 Then
            ' The count is raised before the slot is filled, so the tab search loops at the end,
            ' bounded by ProjectCnt - 1, already include the new project.
            GL_System.ProjectCnt = GL_System.ProjectCnt + 1

            ' pn - 1 equals the value GetProjectIdx returned, and that is the slot actually
            ' filled.
            pn = MdlHNRCommon.GetProjectIdx + 1
            ' projectNew builds the slot from the download's name, spindle count, first spindle's
            ' unit parameter, controller name, trace-arm readiness, controller type and
            ' file-version flag; the rest of the data is copied over it below.
            Call projectNew(GL_System.Project(pn - 1), GL_DownloadPro.Name, GL_DownloadPro.SpindleCnt, GL_DownloadPro.Spindle(0).SysPara.S_PRM_UNIT, ToolModel, GL_DownloadPro.CName, GL_DownloadPro.Spindle(0).TraceArmSysInfo.TCU_READY, GL_DownloadPro.ControllerType, GL_DownloadPro.isFileVer)
            isp = pn - 1
            ' On this path only, Fieldbus IO and PLC data are copied up to the spindle count
            ' projectNew just set. FieldbusIOAssign is copied again in the main spindle loop on
            ' both paths.
            For isr = 0 To GL_System.Project(pn - 1).SpindleCnt - 1
                GL_System.Project(pn - 1).Spindle(isr).FieldbusIOAssign = GL_DownloadPro.Spindle(isr).FieldbusIOAssign
                GL_System.Project(pn - 1).Spindle(isr).PlcData = GL_DownloadPro.Spindle(isr).PlcData
            Next
        Else
            ' pIdx is used as given, so it must already be a valid index into GL_System.Project.
            isp = pIdx
        End If

        ' These header fields are copied on both paths, so an existing project takes the
        ' downloaded name and spindle count. SpindleCnt is set here, before the loops that depend
        ' on it.
        GL_System.Project(isp).ControllerType = GL_DownloadPro.ControllerType
        GL_System.Project(isp).IsFieldBusAvailable = GL_DownloadPro.IsFieldBusAvailable
        GL_System.Project(isp).IsSocketTrayAvailable = GL_DownloadPro.IsSocketTrayAvailable
        GL_System.Project(isp).Name = GL_DownloadPro.Name
        GL_System.Project(isp).SpindleCnt = GL_DownloadPro.SpindleCnt
        GL_System.Project(isp).isImportData = GL_DownloadPro.isImportData
        GL_System.Project(isp).FileVersion = GL_DownloadPro.FileVersion
        GL_System.Project(isp).iniFile.COMM_FLAG = GL_DownloadPro.iniFile.COMM_FLAG
        GL_System.Project(isp).iniFile.COMM_IP = GL_DownloadPro.iniFile.COMM_IP
        GL_System.Project(isp).iniFile.COMM_COMPORT = GL_DownloadPro.iniFile.COMM_COMPORT
        ' The USB port number is kept only when COMM_FLAG is 2; any other mode forces it to 0. For
        ' example, COMM_FLAG 1 with COMM_USB 3 stores 0.
        If Not GL_System.Project(isp).iniFile.COMM_FLAG = 2 Then
            GL_System.Project(isp).iniFile.COMM_USB = 0
        Else
            GL_System.Project(isp).iniFile.COMM_USB = GL_DownloadPro.iniFile.COMM_USB
        End If

        ' Update flags in the download buffer are cleared before the copy below, so every
        ' structure copied into the project arrives with Update = 0. Only the buffer's own
        ' top-level flag is set to 1.
        GL_DownloadPro.Update = 1
        For isr = 0 To GL_DownloadPro.SpindleCnt - 1
            GL_DownloadPro.Spindle(isr).SysPara.Update = 0

            'ToolModelLedAssign Debug
            GL_DownloadPro.Spindle(isr).ToolLedAssign.Update = 0

            'Trace Arm system parameter Debug
            GL_DownloadPro.Spindle(isr).TraceArmSysPara.Update = 0

            ' Channels, jobs and trace jobs each have 99 slots, indexes 0 to 98, in every loop of
            ' this method.
            For i = 0 To 98
                GL_DownloadPro.Spindle(isr).ProgPara.CH(i).Update = 0
            Next

            For i = 0 To 98
                GL_DownloadPro.Spindle(isr).JobPara.Job(i).Update = 0
            Next

            For i = 0 To 98
                GL_DownloadPro.Spindle(isr).TraceJobPara.Job(i).Update = 0
            Next

            GL_DownloadPro.Spindle(isr).IOAssign.Update = 0
            GL_DownloadPro.Spindle(isr).ResultAssign.Update = 0
            GL_DownloadPro.Spindle(isr).ResultAssign2.Update = 0
            GL_DownloadPro.Spindle(isr).ResultAssign3.Update = 0
            GL_DownloadPro.Spindle(isr).ResultAssign4.Update = 0
            GL_DownloadPro.Spindle(isr).IdInfo.Update = 0
            GL_DownloadPro.Spindle(isr).ChUseUpdate = 0
            GL_DownloadPro.Spindle(isr).JobUseUpdate = 0
            GL_DownloadPro.Spindle(isr).TraceJobUseUpdate = 0
        Next

        ' Port settings come from the download's ini data and are stored on spindle 0 only; the
        ' other spindles' Port fields are left as they were.
        GL_System.Project(isp).Use = 1
        GL_System.Project(isp).Spindle(0).Port.Sw = GL_DownloadPro.iniFile.COMM_FLAG
        GL_System.Project(isp).Spindle(0).Port.Lan.IPAddress = GL_DownloadPro.iniFile.COMM_IP
        GL_System.Project(isp).Spindle(0).Port.Com.Port = GL_DownloadPro.iniFile.COMM_COMPORT
        ' This applies the same COMM_FLAG = 2 rule as the ini copy above, this time to the
        ' spindle's USB port.
        If GL_System.Project(isp).Spindle(0).Port.Sw <> 2 Then
            GL_System.Project(isp).Spindle(0).Port.USB.Port = 0
        Else
            GL_System.Project(isp).Spindle(0).Port.USB.Port = GL_DownloadPro.iniFile.COMM_USB
        End If
        GL_System.Project(isp).Spindle(0).Port.Com.Bps = GL_DownloadPro.Spindle(0).Port.Com.Bps
        GL_System.Project(isp).Spindle(0).Port.Com.BpsFlag = GL_DownloadPro.Spindle(0).Port.Com.BpsFlag
        GL_System.Project(isp).Spindle(0).Port.CName = GL_DownloadPro.Spindle(0).Port.CName

        ' In the main per-spindle copy, each section assigns the current value and its Prev
        ' counterpart from the same downloaded source.
        For isr = 0 To GL_System.Project(isp).SpindleCnt - 1
            GL_System.Project(isp).Spindle(isr).Type = GL_DownloadPro.Spindle(isr).Type
            GL_System.Project(isp).Spindle(isr).SysInfo = GL_DownloadPro.Spindle(isr).SysInfo
            GL_System.Project(isp).Spindle(isr).CordlessInfo = GL_DownloadPro.Spindle(isr).CordlessInfo
            GL_System.Project(isp).Spindle(isr).TraceArmSysInfo = GL_DownloadPro.Spindle(isr).TraceArmSysInfo

            GL_System.Project(isp).Spindle(isr).SysPara = GL_DownloadPro.Spindle(isr).SysPara
            GL_System.Project(isp).Spindle(isr).SysParaPrev = GL_DownloadPro.Spindle(isr).SysPara
            GL_System.Project(isp).Spindle(isr).PFCSSetupData = GL_DownloadPro.Spindle(isr).PFCSSetupData
            GL_System.Project(isp).Spindle(isr).PFCSSetupDataPrev = GL_DownloadPro.Spindle(isr).PFCSSetupData
            GL_System.Project(isp).Spindle(isr).ToolsNetSetupData = GL_DownloadPro.Spindle(isr).ToolsNetSetupData
            GL_System.Project(isp).Spindle(isr).ToolsNetSetupDataPrev = GL_DownloadPro.Spindle(isr).ToolsNetSetupData

            GL_System.Project(isp).Spindle(isr).SocketTrayInfo = GL_DownloadPro.Spindle(isr).SocketTrayInfo
            GL_System.Project(isp).Spindle(isr).SocketTraySetupData = GL_DownloadPro.Spindle(isr).SocketTraySetupData
            GL_System.Project(isp).Spindle(isr).SocketTraySetupDataPrev = GL_DownloadPro.Spindle(isr).SocketTraySetupData

            GL_System.Project(isp).Spindle(isr).ToolLedAssign = GL_DownloadPro.Spindle(isr).ToolLedAssign
            GL_System.Project(isp).Spindle(isr).ToolLedAssignPrev = GL_DownloadPro.Spindle(isr).ToolLedAssign

            'Trace Arm system parameter Debug
            GL_System.Project(isp).Spindle(isr).TraceArmSysPara = GL_DownloadPro.Spindle(isr).TraceArmSysPara
            GL_System.Project(isp).Spindle(isr).TraceArmSysParaPrev = GL_DownloadPro.Spindle(isr).TraceArmSysPara

            ' This is read from the project's current Tool model, which is overwritten from the
            ' download only near the end of this loop body. For an existing project it therefore
            ' reflects the tool held before the download.
            bPlucOnlyTool = MdlHNRCommon.IsPluseOnlyTool(GL_System.Project(isp).Spindle(isr).Tool.strModel)
            ' ProgPara is assigned before the loop below re-initialises unused channels in the
            ' download buffer.
            GL_System.Project(isp).Spindle(isr).ProgPara = GL_DownloadPro.Spindle(isr).ProgPara
            For m = 0 To 98
                ' A channel whose ChUse is 0 is reset in the download buffer by ChInitData before
                ' being copied into ProgParaPrev. For unused channels the Prev entry therefore
                ' holds the initialised data rather than the data that was read.
                If GL_DownloadPro.Spindle(isr).ChUse(m) = 0 Then
                    Call MdlHNRCommon.ChInitData(GL_DownloadPro.Spindle(isr), m, bPlucOnlyTool)
                End If
                GL_System.Project(isp).Spindle(isr).ProgParaPrev.CH(m) = GL_DownloadPro.Spindle(isr).ProgPara.CH(m)
            Next

            ' JobParaPrev is filled field by field: the listed header fields of each of the 99
            ' jobs, plus the channel and batch size of steps 0 to 29. Job fields not listed keep
            ' whatever Prev held before.
            GL_System.Project(isp).Spindle(isr).JobPara = GL_DownloadPro.Spindle(isr).JobPara
            For p = 0 To 98
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).Update = GL_DownloadPro.Spindle(isr).JobPara.Job(p).Update
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).No = GL_DownloadPro.Spindle(isr).JobPara.Job(p).No
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_JOB_NAME = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_JOB_NAME
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_START_WAIT_TIME = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_START_WAIT_TIME
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_JOB_END_TIME = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_JOB_END_TIME
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_COUNT_METHOD = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_COUNT_METHOD
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_LINE_CONTROL_SELECT = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_LINE_CONTROL_SELECT
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_REPEAT_JOB = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_REPEAT_JOB
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_TOOL_LOOSING = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_TOOL_LOOSING
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_STEP_CONTINUE = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_STEP_CONTINUE
                GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JOB01_TOOL_LOCKED = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JOB01_TOOL_LOCKED
                For q = 0 To 29
                    GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JobStep(q).JOB01_STEP01_CH = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JobStep(q).JOB01_STEP01_CH
                    GL_System.Project(isp).Spindle(isr).JobParaPrev.Job(p).JobStep(q).JOB01_STEP01_BATCH_SIZE = GL_DownloadPro.Spindle(isr).JobPara.Job(p).JobStep(q).JOB01_STEP01_BATCH_SIZE
                Next
            Next
            '20121004
            'trace arm system parameter X,Y,Z Value 초과여부

            If GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_READY Then
                ' A prompt appears if any of X, Y or Z is at or beyond ±20000. X = 20000 or Y =
                ' -20000 qualifies; X = 19999 does not. The check reads the download buffer, but
                ' the flag is set on the project copy.
                If (GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X <= -20000) Or (GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X >= 20000) Or _
                (GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y <= -20000) Or (GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y >= 20000) Or _
                (GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z <= -20000) Or (GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z >= 20000) Then
                    ' Only a Yes answer sets the clear flag. The offset addition, the zeroing and
                    ' the Update marking below all depend on that flag.
                    If MdlCommon.gMsgOut(169, "") = MsgBoxResult.Yes Then
                        GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG = True
                        MdlCommon.gMsgOut(171, "")
                    End If
                End If
            End If

            ' TraceJobParaPrev takes the downloaded step positions before any offset is added, so
            ' once offsets are applied the current steps differ from Prev.
            GL_System.Project(isp).Spindle(isr).TraceJobPara = GL_DownloadPro.Spindle(isr).TraceJobPara
            For p = 0 To 98
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).Update = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).Update
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).No = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).No
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_JOB_NAME = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_JOB_NAME
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_SEAQUENCE = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_SEAQUENCE
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_START_WAIT_TIME = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_START_WAIT_TIME
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_JOB_END_TIME = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_JOB_END_TIME
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_COUNT_METHOD = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_COUNT_METHOD
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_LINE_CONTROL_SELECT = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_LINE_CONTROL_SELECT
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_REPEAT_JOB = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_REPEAT_JOB
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_TOOL_LOOSING = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_TOOL_LOOSING
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_TOOL_LOCKED = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_TOOL_LOCKED
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_END_POSITION = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_END_POSITION
                GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JOB01_POSITION_MONITOR = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JOB01_POSITION_MONITOR

                ' Trace jobs have 63 steps, indexes 0 to 62, against 30 for ordinary jobs.
                For q = 0 To 62
                    GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JobStep(q).JOB01_STEP01_CH = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_CH
                    GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JobStep(q).JOB01_STEP01_TOLERANCE1 = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_TOLERANCE1
                    GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JobStep(q).JOB01_STEP01_TOLERANCE2 = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_TOLERANCE2
                    GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JobStep(q).JOB01_STEP01_XPOS = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_XPOS
                    GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JobStep(q).JOB01_STEP01_YPOS = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_YPOS
                    GL_System.Project(isp).Spindle(isr).TraceJobParaPrev.Job(p).JobStep(q).JOB01_STEP01_ZPOS = GL_DownloadPro.Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_ZPOS

                    ' Steps with channel 0 are skipped. For the rest, the downloaded offsets are
                    ' added to the project's positions; XPOS 1000 with offset X 25000 becomes
                    ' 26000. The offsets are read from GL_DownloadPro, so zeroing the project copy
                    ' below does not change these sums.
                    If GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_READY And GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG And _
                    (GL_System.Project(isp).Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_CH <> 0) Then

                        '20121010 offset 계산식 변경
                        GL_System.Project(isp).Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_XPOS += GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X
                        GL_System.Project(isp).Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_YPOS += GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y
                        GL_System.Project(isp).Spindle(isr).TraceJobPara.Job(p).JobStep(q).JOB01_STEP01_ZPOS += GL_DownloadPro.Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z


                        ' Once any step of a trace job is shifted, the whole job is marked as
                        ' changed.
                        GL_System.Project(isp).Spindle(isr).TraceJobPara.Job(p).Update = 1
                    End If

                Next
            Next

            '20121115  제어기 셋업할때.
            If GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_READY And GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG Then
                ' This runs after every step has absorbed the offsets. The project's offsets are
                ' zeroed and TraceArmSysPara is flagged as changed; the download buffer keeps its
                ' original offsets.
                GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X = 0
                GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = 0
                GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z = 0
                GL_System.Project(isp).Spindle(isr).TraceArmSysPara.Update = 1
            End If

            ' Each of the 99 MuChParaPrev entries is initialised, then filled with the scalar
            ' fields, the 9 result entries, and the 8 stage channel and torque entries.
            GL_System.Project(isp).Spindle(isr).MuChPara = GL_DownloadPro.Spindle(isr).MuChPara
            For o = 0 To 98
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).Init()
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).Update = GL_DownloadPro.Spindle(isr).MuChPara(o).Update
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iChannel = GL_DownloadPro.Spindle(isr).MuChPara(o).iChannel
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iBatCount = GL_DownloadPro.Spindle(isr).MuChPara(o).iBatCount
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iBatCountMethod = GL_DownloadPro.Spindle(isr).MuChPara(o).iBatCountMethod
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iBatSize = GL_DownloadPro.Spindle(isr).MuChPara(o).iBatSize
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iToolLock = GL_DownloadPro.Spindle(isr).MuChPara(o).iToolLock
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iStageStop = GL_DownloadPro.Spindle(isr).MuChPara(o).iStageStop
                For ii = 0 To 8
                    GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iResult(ii) = GL_DownloadPro.Spindle(isr).MuChPara(o).iResult(ii)
                Next
                For ik = 0 To 7
                    GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iStageCh(ik) = GL_DownloadPro.Spindle(isr).MuChPara(o).iStageCh(ik)
                    GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iStageTrq(ik) = GL_DownloadPro.Spindle(isr).MuChPara(o).iStageTrq(ik)
                Next
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iDataOut = GL_DownloadPro.Spindle(isr).MuChPara(o).iDataOut
                GL_System.Project(isp).Spindle(isr).MuChParaPrev(o).iLoggerProhibitDataOut = GL_DownloadPro.Spindle(isr).MuChPara(o).iLoggerProhibitDataOut
            Next

            GL_System.Project(isp).Spindle(isr).IdInfo = GL_DownloadPro.Spindle(isr).IdInfo
            GL_System.Project(isp).Spindle(isr).IOAssign = GL_DownloadPro.Spindle(isr).IOAssign
            GL_System.Project(isp).Spindle(isr).TraceFastenMonitorData = GL_DownloadPro.Spindle(isr).TraceFastenMonitorData

            ' ChUse and OldChUse both start equal to the downloaded channel-use table.
            For jj = 0 To 98

                GL_System.Project(isp).Spindle(isr).ChUse(jj) = GL_DownloadPro.Spindle(isr).ChUse(jj)
                GL_System.Project(isp).Spindle(isr).OldChUse(jj) = GL_DownloadPro.Spindle(isr).ChUse(jj)
            Next

            For k = 0 To 98

                ' Job use and trace job use tables are taken over unchanged for all 99 slots.
                GL_System.Project(isp).Spindle(isr).JobUse(k) = GL_DownloadPro.Spindle(isr).JobUse(k)
            Next

            For k = 0 To 98

                GL_System.Project(isp).Spindle(isr).TraceJobUse(k) = GL_DownloadPro.Spindle(isr).TraceJobUse(k)
            Next

            GL_System.Project(isp).Spindle(isr).ResultAssign = GL_DownloadPro.Spindle(isr).ResultAssign
            GL_System.Project(isp).Spindle(isr).ResultAssign2 = GL_DownloadPro.Spindle(isr).ResultAssign2
            GL_System.Project(isp).Spindle(isr).ResultAssign3 = GL_DownloadPro.Spindle(isr).ResultAssign3
            GL_System.Project(isp).Spindle(isr).ResultAssign4 = GL_DownloadPro.Spindle(isr).ResultAssign4

            ' These use-update flags were zeroed in the download buffer above, so they copy as 0
            ' unless the trace-arm condition below raises TraceJobUseUpdate to 1.
            GL_System.Project(isp).Spindle(isr).ChUseUpdate = GL_DownloadPro.Spindle(isr).ChUseUpdate
            GL_System.Project(isp).Spindle(isr).JobUseUpdate = GL_DownloadPro.Spindle(isr).JobUseUpdate
            GL_System.Project(isp).Spindle(isr).TraceJobUseUpdate = GL_DownloadPro.Spindle(isr).TraceJobUseUpdate

            '20121115 셋업할때
            If GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_READY And GL_System.Project(isp).Spindle(isr).TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG Then
                GL_System.Project(isp).Spindle(isr).TraceJobUseUpdate = 1
            End If

            ' Tool is assigned before the percent values are computed, so
            ' getProgramParameterPercentValue runs on the fully copied spindle, including the
            ' downloaded tool.
            GL_System.Project(isp).Spindle(isr).Tool = GL_DownloadPro.Spindle(isr).Tool

            Call MdlHNRCommon.getProgramParameterPercentValue(GL_System.Project(isp).Spindle(isr))

            'FieldBusIOAssign Debug
            GL_System.Project(isp).Spindle(isr).FieldbusIOAssign = GL_DownloadPro.Spindle(isr).FieldbusIOAssign

        Next


        'Plc Debug
        For isr = 0 To GL_System.Project(isp).SpindleCnt

            ' This loop runs up to and including index SpindleCnt, one further than the other
            ' spindle loops. Both Spindle arrays therefore need at least SpindleCnt + 1 entries.
            GL_System.Project(isp).Spindle(isr).pMbReg = GL_DownloadPro.Spindle(isr).pMbReg
        Next


        ' A new project gets a new tab, and the tab whose Tag equals isp is then selected. The
        ' search reads pages 0 to ProjectCnt - 1, so the tab control must hold at least that many
        ' pages.
        If pIdx = -1 Then
            addProjectTab(isp)

            For isr = 0 To GL_System.ProjectCnt - 1
                If TabControlProject.TabPages.Item(isr).Tag = isp Then
                    TabControlProject.SelectedIndex = isr
                    Exit For
                End If
            Next
        Else
            ' An existing project keeps its tab: its tree is rebuilt, its tab selected, and the
            ' tab caption set to the downloaded name, which may differ from the old one.
            projectTreeMake(isp)

            For isr = 0 To GL_System.ProjectCnt - 1
                If TabControlProject.TabPages.Item(isr).Tag = isp Then
                    TabControlProject.SelectedIndex = isr
                    Exit For
                End If
            Next

            ' The caption is set through SelectedIndex. If no page's Tag matches isp, the caption
            ' of whichever tab is already selected is the one renamed.
            TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Text = GL_System.Project(isp).Name

        End If

        ' comDisp runs on both paths, after the tab selection.
        comDisp()

        ' A blank or whitespace-only project name after the copy triggers message 50; the copy
        ' itself is not undone.
        If Trim(GL_System.Project(isp).Name) = "" Then
            gMsgOut(50, "")
        End If

    End Sub

End Class
