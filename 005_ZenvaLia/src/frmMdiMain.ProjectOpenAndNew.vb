' Loads project files into the shared GL_System.Project table and shows each one as a tab in
' TabControlProject, builds new project structures with default per-spindle settings, owner-draws
' the project tabs, and handles the startup logon and the deferred opening of a file given at
' startup. Each tab's Tag holds its project's slot index, and each project's TabCtrlNo picks its
' colors in GL_TabCtrl. projectOpen raises GL_System.ProjectCnt before reading and lowers it again
' on each failure or discard path. projectNew fills every spindle's current settings and then
' copies them into the matching Prev members. The Shown handler starts Timer3, whose single tick
' calls projectOpen with GL_StartArgv.
Imports System.Drawing.Drawing2D
Imports ZenvaLia.MdlFileAndCtrVer
Imports ZenvaLia.Models

Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form

#Region "Projectと関連する関数"

    ' Purpose   :   Projectを呼び出す
    ' Interface :   FileName        <I >  file name
    Public Function projectOpen(ByVal FileName As String) As Integer

        '   Local Variable
        Dim use     As Boolean
        Dim port    As String
        Dim buf()   As String
        Dim gmsgdat As String
        Dim msgbuf  As String
        Dim errcode As Integer
        Dim k       As Integer
        Dim l       As Integer
        Dim m       As Integer
        Dim n       As Integer
        Dim o       As Integer
        Dim newpro  As Integer
        Dim tidx    As Integer
        Dim TabCtrl As Integer

        '   取り敢えず Projectの数を数える(使用を調べてその数だけKick)
        GL_System.ProjectCnt = GL_System.ProjectCnt + 1
        ' The count is raised before the read, so the failure and discard returns below lower it
        ' again. The new project goes into the slot after the one GetProjectIdx reports, and
        ' newpro - 1 is that slot's zero-based index.
        newpro = MdlHNRCommon.GetProjectIdx + 1

        ' The path is stored in the slot before projectRead, which receives the slot with this
        ' path already set.
        GL_System.Project(newpro - 1).iniFile.FILE_FILEDIRECTORY = FileName

        errcode = MdlHNRCommon.projectRead(GL_System.Project(newpro - 1), newpro - 1)

        ' A nonzero errcode means the read failed. The slot is reset with Init and the count is
        ' lowered, so the table is as it was before the call.
        If errcode <> 0 Then
            GL_System.Project(newpro - 1).Init(newpro - 1)
            GL_System.ProjectCnt = GL_System.ProjectCnt - 1
            Return errcode 'End
        End If

        '   TAB No.決定
        use = True
        k = 0
        l = newpro - 1
        ' Looks for another in-use slot that already holds the same file path. The bound uses the
        ' count that was already raised, so the new slot falls inside the range, and the index
        ' test skips it.
        For m = 0 To GL_System.ProjectCnt - 1
            If newpro - 1 <> m Then             ' 自分の設定値以外を検索する
                If GL_System.Project(m).Use <> 0 Then
                    If GL_System.Project(m).iniFile.FILE_FILEDIRECTORY = FileName Then
                        ' When ChkUpdate reports slot m, the user is asked through message 79
                        ' whether to reload the file. Otherwise a same-name copy just gets focus.
                        If MdlHNRCommon.ChkUpdate(m) Then
                            gmsgdat = ""
                            ' The prompt is the fifth comma-separated field of gMsgBoxData(79),
                            ' used as a format string with the open project's name in {0}. For
                            ' example, "a,b,c,d,Reload {0}?" with the name P1 gives "Reload P1?".
                            ' With fewer than five fields, the format stays empty.
                            msgbuf = gMsgBoxData(79)
                            buf = Split(msgbuf, ",")
                            If UBound(buf) > 3 Then gmsgdat = buf(4)
                            ' 6 is the standard Yes result of a message box. Yes reloads the file
                            ' into slot m and replaces the copy in memory.
                            If (gMsgOut(79, String.Format(gmsgdat, GL_System.Project(m).Name)) = 6) Then
                                If TabControlProject.TabPages.Count <> 0 Then
                                    GL_System.Project(newpro - 1).Init(newpro - 1)

                                    ' n is the project index held in the Tag of the tab at
                                    ' position m. That project is written to its port's binary
                                    ' file and passed to GL_SystemSort, and then the display is
                                    ' refreshed.
                                    n = CInt(TabControlProject.TabPages(m).Tag)

                                    ' Builds the same port key as the code after the loop.
                                    If GL_System.Project(n).Spindle(0).Port.Sw = PORT_MODE_LAN Then
                                        port = GL_System.Project(n).Spindle(0).Port.Lan.IPAddress
                                    ElseIf GL_System.Project(n).Spindle(0).Port.Sw = PORT_MODE_USB Then
                                        port = "USB"
                                    Else
                                        port = "COM" & Format(GL_System.Project(n).Spindle(0).Port.Com.Port + 1, "0")
                                    End If
                                    MdlHNRCommon.BinaryFileWrite(port, GL_System.Project(n).iniFile)
                                    MdlHNRCommon.GL_SystemSort(n)
                                    comDisp()
                                End If
                                MdlHNRCommon.menuDisp()

                                GL_System.Project(m).iniFile.FILE_FILEDIRECTORY = FileName

                                ' Re-reads the file into slot m. On failure, slot m is reset and
                                ' the count is lowered.
                                errcode = MdlHNRCommon.projectRead(GL_System.Project(m), m)
                                If errcode <> 0 Then
                                    GL_System.Project(m).Init(m)
                                    GL_System.ProjectCnt = GL_System.ProjectCnt - 1
                                    Return errcode 'End
                                End If

                                ' Slot m gets a fresh tab-control index and its tab is selected.
                                ' The function returns here, so no new tab is added.
                                GL_System.Project(m).TabCtrlNo = GetTabCtrlIdx
                                TabControlProject.SelectedIndex = GL_System.Project(m).TabCtrlNo

                                use = False
                                Return errcode
                            Else
                                ' Any answer other than Yes selects the existing tab and discards
                                ' the new slot. errcode is 0 here because the read succeeded.
                                TabControlProject.SelectedIndex = GL_System.Project(m).TabCtrlNo
                                GL_System.Project(l).Init(l)
                                GL_System.ProjectCnt = GL_System.ProjectCnt - 1
                                Return errcode 'End
                            End If
                        Else
                            ' With no update reported, a project of the same name from the same
                            ' file is just brought to the front. If the names differ, the loop
                            ' goes on and the file opens in another tab.
                            If GL_System.Project(m).Name = GL_System.Project(l).Name Then
                                TabControlProject.SelectedIndex = GL_System.Project(m).TabCtrlNo
                                GL_System.Project(l).Init(l)
                                GL_System.ProjectCnt = GL_System.ProjectCnt - 1
                                Return errcode 'End
                            End If
                        End If
                    End If  ' End If Project(m).Ini.FILE_F140DIRECTORY = Name_pla Then
                End If  ' If Project(m).Use = USE Then
            End If  ' If newpro - 1 <> m Then
        Next m

        GL_System.Project(newpro - 1).PFileName = "1"

        ' The key names the per-connection binary settings: the LAN IP address, the literal "USB",
        ' or "COM" followed by the zero-based COM index plus one. So Port 0 gives "COM1" and Port
        ' 2 gives "COM3".
        If GL_System.Project(newpro - 1).Spindle(0).Port.Sw = PORT_MODE_LAN Then
            port = GL_System.Project(newpro - 1).Spindle(0).Port.Lan.IPAddress
        ElseIf GL_System.Project(newpro - 1).Spindle(0).Port.Sw = PORT_MODE_USB Then
            port = "USB"
        Else
            port = "COM" & Format(GL_System.Project(newpro - 1).Spindle(0).Port.Com.Port + 1, "0")
        End If

        ' Loads the settings stored under that key into the slot's iniFile.
        MdlHNRCommon.BinaryFileRead(port, GL_System.Project(newpro - 1).iniFile)

        ' When COMM_FLAG is -1 after the read, iniFile is rebuilt from GL_StartIni. It then gets
        ' spindle 0's connection mode and address and is written back under the same key.
        If GL_System.Project(newpro - 1).iniFile.COMM_FLAG = -1 Then

            GL_System.Project(newpro - 1).iniFile = GL_StartIni

            GL_System.Project(newpro - 1).iniFile.COMM_FLAG = GL_System.Project(newpro - 1).Spindle(0).Port.Sw
            If GL_System.Project(newpro - 1).Spindle(0).Port.Sw = PORT_MODE_LAN Then
                GL_System.Project(newpro - 1).iniFile.COMM_IP = GL_System.Project(newpro - 1).Spindle(0).Port.Lan.IPAddress
            ElseIf GL_System.Project(newpro - 1).Spindle(0).Port.Sw = PORT_MODE_USB Then
                GL_System.Project(newpro - 1).iniFile.COMM_USB = CInt(GL_System.Project(newpro - 1).Spindle(0).Port.USB.Port)
            Else
                GL_System.Project(newpro - 1).iniFile.COMM_COMPORT = GL_System.Project(newpro - 1).Spindle(0).Port.Com.Port
            End If
            MdlHNRCommon.BinaryFileWrite(port, GL_System.Project(newpro - 1).iniFile)
        End If

        ' The GL_StartIni assignment above replaces the whole iniFile, path included, so the path
        ' is set again here.
        GL_System.Project(newpro - 1).iniFile.FILE_FILEDIRECTORY = FileName

        ' Spindle 0 takes its baud rate and IP back from iniFile. Parity, data length, stop bit
        ' and DTR get the same fixed codes that projectNew gives every spindle.
        GL_System.Project(newpro - 1).Spindle(0).Port.Com.Bps = GL_System.Project(newpro - 1).iniFile.COMM_BAUDRATE
        GL_System.Project(newpro - 1).Spindle(0).Port.Com.BpsFlag = False

        GL_System.Project(newpro - 1).Spindle(0).Port.Com.Pari = 2
        GL_System.Project(newpro - 1).Spindle(0).Port.Com.DataLen = 1
        GL_System.Project(newpro - 1).Spindle(0).Port.Com.StopBit = 0
        GL_System.Project(newpro - 1).Spindle(0).Port.Com.Dtr = False

        GL_System.Project(newpro - 1).Spindle(0).Port.Lan.IPAddress = GL_System.Project(newpro - 1).iniFile.COMM_IP
        GL_System.Project(newpro - 1).Spindle(0).Port.Lan.NetMask = LAN_NETMASK

        '   表示Tab制御
        If use = True Then
            ' Selecting index ProjectCnt - 1 picks the last tab when there is one tab per counted
            ' project, which makes the new tab the current one.
            addProjectTab(newpro - 1)
            TabControlProject.SelectedIndex = GL_System.ProjectCnt - 1
        End If

        If Trim(GL_System.Project(newpro - 1).Name) = "" Then
        End If

        comDisp()

        ' Reaching this point means the read returned 0, so the function returns 0.
        projectOpen = errcode

    End Function

    ' Purpose   :   Projectを生成する
    ' Interface :   pro         <I >  Project
    '               pname       <I >  Project name
    '               scnt        <I >  Number of spindles
    '               unit        <I >  Unit
    '               tool        <I >  Tool
    '               ControllerType <I>  Controller type
    '               isFileVer   <I>  Controller file version
    ' Return    :   none
    Private Sub projectNew(ByRef Pro As STR_PROJECT, ByVal PName As String, _
                           ByVal SCnt As Integer, ByVal unit As Integer, _
                           ByVal tool As STR_TOOLMODEL, ByVal CName() As String, ByVal TraceArmConnect As Integer, _
                           ByVal ControllerType As Enum_ControllerType, _
                           ByVal isFileVer As CONTROLLER_TYPE)

        ' pos_q and pos_t are reused as loop counters for several different arrays below.
        Dim pos_i As Integer, pos_q As Integer, pos_t As Integer, pos_y As Integer

        With Pro

            ' Input argument to structure member
            .Use = 1
            .Name = PName
            .ControllerType = ControllerType
            ' Socket-tray and fieldbus availability come from spindle 0's SysInfo strings as they
            ' are on entry, before the spindle loop below fills anything.
            .IsSocketTrayAvailable = ModelProcessCheckVersion.CheckVerAvailableSocketTray(Pro, _
                                                                                          .Spindle(0).SysInfo.strSHVer, _
                                                                                          .Spindle(0).SysInfo.strControllerType)
            .IsFieldBusAvailable = ModelProcessCheckVersion.CheckVerAvailableFieldBus(.ControllerType, .Spindle(0).SysInfo.strControllerType) ' 20140521 Add

            'コントローラーのタイプごとに設定
            If isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.NONE Then
                'データがない場合は、ControllerTypeの機器にあったデータを設定する
                If ControllerType = Enum_ControllerType.Handy2000Lite Then
                    .isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2KL1
                ElseIf ControllerType = Enum_ControllerType.Handy2000CordLess Then
                    .isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2KC1
                Else
                    .isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K4
                End If
            Else
                .isFileVer = isFileVer
            End If


            ' With no CName array, entries 0 to 9 of the existing .CName are set to empty strings.
            ' A given array is cloned, so later changes to the caller's array don't reach the
            ' project.
            If CName Is Nothing = True Then
                For pos_q = 0 To 9
                    .CName(pos_q) = ""
                Next
            Else
                .CName = CType(CName.Clone, String())
            End If
            .SpindleCnt = SCnt

            ' ファイルバージョン情報追加
            .FileVersion = String.Format("{0:00}.{1:00}.{2:00}", _
                                         CONST_MAJOR, _
                                         CONST_MINOR, _
                                         CONST_BUILD)

            ' Initialize Project
            .iniFile = GL_InitIni
            ProjectAllUpdate(Pro)

            ' Do it for number of spindle
            For pos_i = 0 To .SpindleCnt - 1

                ' Tool setting
                If pos_i = 0 Then
                    .Spindle(pos_i).Type = 1
                Else
                    .Spindle(pos_i).Type = 0
                End If
                .Spindle(pos_i).Tool = tool.clone
                If pos_i = 0 Then
                    .Spindle(pos_i).Port.Sw = GL_InitIni.COMM_FLAG
                Else
                    .Spindle(pos_i).Port.Sw = PORT_MODE_LAN
                End If
                ' The COM port stays zero-based as in GL_InitIni. projectOpen adds one when it
                ' builds the "COM" key.
                .Spindle(pos_i).Port.Com.Port = GL_InitIni.COMM_COMPORT '  sw_xxx.COMM_COMPORT "0" based
                .Spindle(pos_i).Port.Com.Bps = GL_InitIni.COMM_BAUDRATE
                .Spindle(pos_i).Port.Com.BpsFlag = False
                .Spindle(pos_i).Port.Com.Pari = 2
                .Spindle(pos_i).Port.Com.DataLen = 1
                .Spindle(pos_i).Port.Com.StopBit = 0

                .Spindle(pos_i).Port.Lan.IPAddress = GL_InitIni.COMM_IP
                .Spindle(pos_i).Port.Lan.NetMask = LAN_NETMASK
                .Spindle(pos_i).Port.CName = .Name

                ' Copy info to spindle information
                .Spindle(pos_i).SysInfo.strToolType = .Spindle(pos_i).Tool.strType
                .Spindle(pos_i).SysInfo.dblToolIntGear = .Spindle(pos_i).Tool.dblGearRatio
                .Spindle(pos_i).SysInfo.dblToolExtGear = .Spindle(pos_i).Tool.dblExtRatio
                ' FileSysVer is the version table's last index in four digits, so a table of 13
                ' entries gives "0012". Cordless controllers use the Zigbee table.
                If .ControllerType = Enum_ControllerType.Handy2000CordLess Then
                    '2012/2/2 controller fileIF
                    .Spindle(pos_i).SysInfo.strFileSysVer = (Export_FileSystemVersion_Zigbee.Length - 1).ToString("0000")
                Else
                    .Spindle(pos_i).SysInfo.strFileSysVer = (Export_FileSystemVersion.Length - 1).ToString("0000")
                End If

                ' Trace Arm (立ち上げ時にTRCSYSフラグアクティブ=TRC接続ありの場合)
                If pos_i = 0 AndAlso TraceArmConnect = 1 Then
                    Pro.Spindle(pos_i).TraceArmSysInfo.TCU_READY = 1
                Else
                    Pro.Spindle(pos_i).TraceArmSysInfo.TCU_READY = 0
                End If

                ' Setup Controller information
                .Spindle(pos_i).SysPara.S_PRM_CODE_ADDRESS = pos_i + 1
                .Spindle(pos_i).SysPara.S_PRM_MULTISPINDLE = SCnt
                .Spindle(pos_i).SysPara.S_PRM_UNIT = unit
                If .ControllerType = Enum_ControllerType.Handy2000CordLess Then
                    .Spindle(pos_i).SysPara.S_PRM_TRC_SAMPLE = 1  ' 2013/09/19
                    ' FWバージョンv1.2からは電動工具の数は許容値でよいが初期値を設定する
                    .Spindle(pos_i).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT = 1
                End If

                getProgramParameterPercentValue(.Spindle(pos_i))

                'Initialize a Program
                Dim chkpulse As Boolean

                chkpulse = False
                ' The False assignment above is overwritten at once. The IsPluseOnlyTool result
                ' for the spindle's tool model is passed to ChInitData for each of the 99
                ' channels, 0 to 98.
                chkpulse = IsPluseOnlyTool(.Spindle(pos_i).Tool.strModel) '2014/12/16

                For pos_q = 0 To 98
                    ChInitData(.Spindle(pos_i), pos_q, chkpulse)
                Next

                'Initialize a prev program
                .Spindle(pos_i).SysParaPrev = .Spindle(pos_i).SysPara
                .Spindle(pos_i).ToolLedAssignPrev = .Spindle(pos_i).ToolLedAssign
                .Spindle(pos_i).TraceArmSysParaPrev = .Spindle(pos_i).TraceArmSysPara
                .Spindle(pos_i).PFCSSetupDataPrev = .Spindle(pos_i).PFCSSetupData
                .Spindle(pos_i).ToolsNetSetupDataPrev = .Spindle(pos_i).ToolsNetSetupData
                .Spindle(pos_i).SocketTraySetupDataPrev = .Spindle(pos_i).SocketTraySetupData
                For pos_t = 0 To 98
                    .Spindle(pos_i).ProgParaPrev.CH(pos_t) = .Spindle(pos_i).ProgPara.CH(pos_t)
                Next

                '   Run data Initialize
                For pos_y = 0 To 98
                    ' Each MuChParaPrev entry is reset with Init and then gets only the listed
                    ' fields: 9 result slots and 8 stage channel and torque slots. Any other field
                    ' keeps its Init value.
                    .Spindle(pos_i).MuChParaPrev(pos_y).Init()
                    .Spindle(pos_i).MuChParaPrev(pos_y).Update = .Spindle(pos_i).MuChPara(pos_y).Update
                    .Spindle(pos_i).MuChParaPrev(pos_y).iChannel = .Spindle(pos_i).MuChPara(pos_y).iChannel
                    .Spindle(pos_i).MuChParaPrev(pos_y).iBatCount = .Spindle(pos_i).MuChPara(pos_y).iBatCount
                    .Spindle(pos_i).MuChParaPrev(pos_y).iBatCountMethod = .Spindle(pos_i).MuChPara(pos_y).iBatCountMethod
                    .Spindle(pos_i).MuChParaPrev(pos_y).iBatSize = .Spindle(pos_i).MuChPara(pos_y).iBatSize
                    .Spindle(pos_i).MuChParaPrev(pos_y).iToolLock = .Spindle(pos_i).MuChPara(pos_y).iToolLock
                    '090820 追加==================================================================================================
                    .Spindle(pos_i).MuChParaPrev(pos_y).iStageStop = .Spindle(pos_i).MuChPara(pos_y).iStageStop
                    For pos_q = 0 To 8
                        .Spindle(pos_i).MuChParaPrev(pos_y).iResult(pos_q) = .Spindle(pos_i).MuChPara(pos_y).iResult(pos_q)
                    Next
                    For pos_t = 0 To 7
                        .Spindle(pos_i).MuChParaPrev(pos_y).iStageCh(pos_t) = .Spindle(pos_i).MuChPara(pos_y).iStageCh(pos_t)
                        .Spindle(pos_i).MuChParaPrev(pos_y).iStageTrq(pos_t) = .Spindle(pos_i).MuChPara(pos_y).iStageTrq(pos_t)
                    Next
                    .Spindle(pos_i).MuChParaPrev(pos_y).iDataOut = .Spindle(pos_i).MuChPara(pos_y).iDataOut
                    '090820 追加================================================================================================== + 1 2009/08/20
                    .Spindle(pos_i).MuChParaPrev(pos_y).iLoggerProhibitDataOut = .Spindle(pos_i).MuChPara(pos_y).iLoggerProhibitDataOut ' Add 2012/11/01
                Next

                ' ジョブシーケンスのデータの初期化
                '//////////////////////////////////////
                For pos_y = 0 To 98
                    ' 99 jobs are copied, each with 30 steps. Only the channel and batch size of
                    ' each step are copied.
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).Update = .Spindle(pos_i).JobPara.Job(pos_y).Update
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).No = .Spindle(pos_i).JobPara.Job(pos_y).No
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_JOB_NAME = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_JOB_NAME
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_START_WAIT_TIME = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_START_WAIT_TIME
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_JOB_END_TIME = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_JOB_END_TIME
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_COUNT_METHOD = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_COUNT_METHOD
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_LINE_CONTROL_SELECT = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_LINE_CONTROL_SELECT '2016/6/10 Edit
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_REPEAT_JOB = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_REPEAT_JOB
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_TOOL_LOOSING = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_TOOL_LOOSING
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_STEP_CONTINUE = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_STEP_CONTINUE                       '2016/6/8 Add
                    .Spindle(pos_i).JobParaPrev.Job(pos_y).JOB01_TOOL_LOCKED = .Spindle(pos_i).JobPara.Job(pos_y).JOB01_TOOL_LOCKED                           '2011/6/22 Add "ツールロック"

                    For pos_q = 0 To 29
                        .Spindle(pos_i).JobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_CH = .Spindle(pos_i).JobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_CH
                        .Spindle(pos_i).JobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_BATCH_SIZE = .Spindle(pos_i).JobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_BATCH_SIZE

                    Next
                Next
                '２ポス データの初期化
                '//////////////////////////////////////
                For pos_y = 0 To 98
                    ' 99 trace jobs are copied, each with 63 steps. Each step carries its channel,
                    ' two tolerances and its X, Y and Z positions.
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).Update = .Spindle(pos_i).TraceJobPara.Job(pos_y).Update
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).No = .Spindle(pos_i).TraceJobPara.Job(pos_y).No
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_JOB_NAME = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_JOB_NAME
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_SEAQUENCE = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_SEAQUENCE
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_START_WAIT_TIME = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_START_WAIT_TIME
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_JOB_END_TIME = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_JOB_END_TIME
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_COUNT_METHOD = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_COUNT_METHOD
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_LINE_CONTROL_SELECT = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_LINE_CONTROL_SELECT '2016/6/10 Edit
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_REPEAT_JOB = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_REPEAT_JOB
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_TOOL_LOOSING = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_TOOL_LOOSING
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_TOOL_LOCKED = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_TOOL_LOCKED                           '2011/6/22 Add "ツールロック"
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_END_POSITION = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_END_POSITION
                    .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JOB01_POSITION_MONITOR = .Spindle(pos_i).TraceJobPara.Job(pos_y).JOB01_POSITION_MONITOR '2016/10/25

                    For pos_q = 0 To 62
                        .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_CH = .Spindle(pos_i).TraceJobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_CH

                        .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_TOLERANCE1 = .Spindle(pos_i).TraceJobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_TOLERANCE1
                        .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_TOLERANCE2 = .Spindle(pos_i).TraceJobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_TOLERANCE2
                        .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_XPOS = .Spindle(pos_i).TraceJobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_XPOS
                        .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_YPOS = .Spindle(pos_i).TraceJobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_YPOS
                        .Spindle(pos_i).TraceJobParaPrev.Job(pos_y).JobStep(pos_q).JOB01_STEP01_ZPOS = .Spindle(pos_i).TraceJobPara.Job(pos_y).JobStep(pos_q).JOB01_STEP01_ZPOS

                    Next
                Next


                '   ResultAssign 初期化             " 20170118
                .Spindle(pos_i).ResultAssign.Init(Pro, 0, ControllerType, enSelectResultAssign.None)
                ' The index passed is one less than the member's suffix: ResultAssign gets 0,
                ' ResultAssign2 gets 1, ResultAssign3 gets 2 and ResultAssign4 gets 3.
                .Spindle(pos_i).ResultAssign4.Init(Pro, 3, ControllerType, enSelectResultAssign.None)
                .Spindle(pos_i).ResultAssign2.Init(Pro, 1, ControllerType, enSelectResultAssign.None)
                .Spindle(pos_i).ResultAssign3.Init(Pro, 2, ControllerType, enSelectResultAssign.None)

                '   ID情報クリア
                .Spindle(pos_i).IdInfo.Init()


            Next 'pos_i = 0 To .SpindleCnt - 1
        End With 'Pro

    End Sub
#End Region

#Region "フォーム関連"

    Private Sub TabControlProject_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControlProject.DrawItem
        'paint the tabs so we an see what we are doing


        ' 作成する TabPage の取得.
        Dim tabPage As TabPage = TabControlProject.TabPages(e.Index)
        ' TabPage の枠を表す Rectangle の取得.
        Dim tabRectangle As Rectangle = TabControlProject.GetTabRect(e.Index)

        'default colors
        Dim ColorBackInact As Brush
        Dim ColorForeInact As Brush
        'inactive color
        Dim ColorFore As New SolidBrush(Color.Red)
        Dim ColorBack As New SolidBrush(Color.White)

        'Use a center-aligned format for the text
        Dim format As New StringFormat

        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        Dim myBounds As RectangleF
        Dim mySize As SizeF


        'Change color based on selected state
        If e.State And &H1 Then
            ColorFore.Color = Color.White
            ColorBack.Color = Color.Red
            'We inflate the rect of the selected item
            'so it looks larger then the other tabs
            tabRectangle.Inflate(2, 2)
        End If

        ' For side tabs, the origin moves to the tab's centre and the drawing rotates 270 degrees
        ' for Left or 90 for Right. The rectangle is rebuilt around the origin with width and
        ' height swapped, so 20x80 becomes (-40,-10,80,20) and the text runs along the tab.
        If (TabControlProject.Alignment = TabAlignment.Left) Or (TabControlProject.Alignment = TabAlignment.Right) Then
            Dim rotation As Single = 90
            If TabControlProject.Alignment = TabAlignment.Left Then rotation = 270
            Dim tabReversePoint As New PointF(tabRectangle.Left + tabRectangle.Width \ 2, tabRectangle.Top + tabRectangle.Height \ 2)
            e.Graphics.TranslateTransform(tabReversePoint.X, tabReversePoint.Y)
            e.Graphics.RotateTransform(rotation)
            tabRectangle = New Rectangle(-tabRectangle.Height \ 2, -tabRectangle.Width \ 2, tabRectangle.Height, tabRectangle.Width)
        End If

        ' Tab 下部? の描画.
        e.Graphics.FillRectangle(ColorFore, tabRectangle)

        ' Tab 上部? の描画.
        e.Graphics.DrawString(tabPage.Text, e.Font, ColorBack, tabRectangle, format)


        ' Removes the rotation so the second pass draws in plain form coordinates.
        e.Graphics.ResetTransform()

        Dim tbctrl1 As TabControl
        Dim sTabCtrl As String

        tbctrl1 = sender
        'get text
        sTabCtrl = tbctrl1.TabPages(e.Index).Text
        Dim selTabCtrl As Integer
        ' Tag holds the project index, and that project's TabCtrlNo picks this page's GL_TabCtrl
        ' entry. A Tag that is not a valid index fails here.
        selTabCtrl = GL_System.Project(tbctrl1.TabPages(e.Index).Tag).TabCtrlNo

        'undo inherited background
        tbctrl1.TabPages(e.Index).UseVisualStyleBackColor = True
        ColorForeInact = New SolidBrush(GL_TabCtrl(selTabCtrl).ForeColor)
        ColorBackInact = New SolidBrush(GL_TabCtrl(selTabCtrl).BackColor)
        tbctrl1.TabPages(e.Index).BackColor = GL_TabCtrl(selTabCtrl).BackColor

        format.Dispose()
        'Use a center-aligned format for the text
        format = New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        'fill in the tab
        e.Graphics.FillRectangle(ColorBackInact, e.Bounds)

        mySize = e.Graphics.MeasureString(sTabCtrl, e.Font)
        myBounds = New RectangleF(e.Bounds.X, e.Bounds.Y, mySize.Width, mySize.Height)
        e.Graphics.DrawString(sTabCtrl, e.Font, ColorForeInact, myBounds, format)

        ' The four brushes and the second StringFormat are disposed here. The first StringFormat
        ' was disposed before it was replaced.
        ColorFore.Dispose()
        ColorBack.Dispose()
        ColorForeInact.Dispose()
        ColorBackInact.Dispose()
        format.Dispose()

    End Sub


    ' MDI メニューの印刷形式-ページ設定表示
    Private Sub FILEMENU_PRINT_PAGE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_PRINT_PAGE.Click
        ' The default form instance is shown modally and then disposed, so the next access creates
        ' a new form.
        frmPrintPage.ShowDialog()
        frmPrintPage.Dispose()
    End Sub


    Private Sub frmMdiMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim ret As Windows.Forms.DialogResult

        '-- Add start 2011/11/16
        If GL_StartIni.SECURITY_ON = 1 Then   ' Security ON
            ' The logon dialog runs only when SECURITY_ON is 1. GL_UserLevel changes only on OK,
            ' while securitySetting runs after any result.
            ret = frmUserLogon.ShowDialog
            If ret = Windows.Forms.DialogResult.OK Then
                GL_UserLevel = frmUserLogon.SelectUserLevel
            End If

            frmUserLogon.Dispose()

            securitySetting()  '-- Add end 2011/11/16

        End If

        'ファイルオープンからの起動の場合には、ファイルを開く処理を行う
        If GL_StartArgv <> "" Then
            '処理をスキップしてメインフォームを表示してからファイルを表示
            Timer3.Interval = 1000
            Timer3.Enabled = True
        End If

    End Sub


    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick

        ' The timer is disabled first, so the file is opened once per enable. GL_StartArgv is
        ' cleared afterwards, so a later tick does not open it again.
        Timer3.Enabled = False

        If GL_StartArgv <> "" Then
            Call projectOpen(GL_StartArgv)
            GL_StartArgv = ""
            menuDisp()
        End If

    End Sub


#End Region


End Class
