' Uploads a project's settings to the connected controller one spindle at a time and returns
' COMPLETION, a negative code, or a code passed back from a version checker or uploadSp. The
' method works in four stages. First it saves each spindle's per-section Update flags into a
' zero-cleared backup. Then it re-marks those flags from fsMode or from the form's group boxes and
' checkboxes. Next it checks each spindle against the controller's memory area, system information
' and software versions before calling uploadSp. Finally it copies saved flags back, choosing
' which ones by success or failure. The first failing check or transfer ends the spindle loop, so
' later spindles are not sent, and the restore stage depends on the backup being taken before the
' flags are overwritten.
Imports ZenvaLia.Models

Partial Public Class frmUpload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fsMode True marks every section and skips most version, tool, drive-slope and project-name
    ''' checks, including the name prompt. fsMode False takes the sections from the form and may
    ''' prompt the user. On failure the result is the first failing step's code: -1 for memory-area,
    ''' system-info or version-type failures, -2 tool mismatch, -3 name prompt declined, -6 drive
    ''' slope, -7 danger torque, -9 to -18 parameter and availability checks, or a checker's or
    ''' uploadSp's own return value.
    ''' </summary>
    Public Function upload(Optional ByVal fsMode As Boolean = False) As Integer

        Dim i As Integer
        Dim j As Integer
        ' rtn starts as COMPLETION. In fsMode, most check branches never assign it, so a spindle
        ' that passes the checks still reaches uploadSp with this initial value.
        Dim rtn As Integer = clsHNR2KDataConstants.COMPLETION

        ' All later reads and writes go through prPrj. Spindle arrays are walked from 0 to
        ' SpindleCnt - 1, and every per-channel and per-job table in this method is walked over
        ' indexes 0 to 98.
        Dim prPrj As MdlHNRHeader.STR_PROJECT = GL_System.Project(Me.PIdx)

        ' Holds uploadSp's result so a failure can be copied into rtn.
        Dim ll_Res As Integer

        ' The backup is zero-cleared, and only the Update-style fields are copied into it below.
        ' Any field the capture loop does not copy reads as zero when the restore stage later
        ' takes it from here.
        Dim work_prPrjBack As New MdlHNRHeader.STR_PROJECT
        work_prPrjBack.Init(MdlHNRHeader.Enum_Init.ZeroClear)

        ' Every early stop in the spindle loop is an Exit For rather than a Return. Without an
        ' exception, the cursor reset and the final return at the end are therefore always
        ' reached.
        Cursor.Current = Cursors.WaitCursor
        ' Capture and re-marking run only when fsMode is True or the Auto radio button is off.
        ' Example: fsMode False with Auto checked gives Not(True And True) = False, so the
        ' project's existing flags go to ResultAssignCopy and the upload unchanged.
        If Not (fsMode = False And Me.RadioButtonAuto.Checked = True) Then

            ' Capture loop. For every spindle it copies the current Update flags of each section
            ' into the backup, so the restore stage can put them back after the upload.
            For i = 0 To prPrj.SpindleCnt - 1

                'System High Level Parameter
                work_prPrjBack.Spindle(i).SysPara.Update = prPrj.Spindle(i).SysPara.Update

                'Program Parameter
                For j = 0 To 98
                    ' Each table has 99 entries, indexes 0 to 98, the same range used by every
                    ' per-channel and per-job loop below.
                    work_prPrjBack.Spindle(i).ProgPara.CH(j).Update = prPrj.Spindle(i).ProgPara.CH(j).Update
                Next

                'Job Parameter
                For j = 0 To 98
                    work_prPrjBack.Spindle(i).JobPara.Job(j).Update = prPrj.Spindle(i).JobPara.Job(j).Update
                Next

                'Multi-channel Parameter
                For j = 0 To 98
                    work_prPrjBack.Spindle(i).MuChPara(j).Update = prPrj.Spindle(i).MuChPara(j).Update
                Next

                'Socket Tray Setup
                work_prPrjBack.Spindle(i).SocketTraySetupData.UpdateSysInfo = prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo
                ' Both socket-tray flags are saved because the socket group marks and restores
                ' them as a pair.
                work_prPrjBack.Spindle(i).SocketTraySetupData.UpdatePara = prPrj.Spindle(i).SocketTraySetupData.UpdatePara

                'I/O Assign
                work_prPrjBack.Spindle(i).IOAssign.Update = prPrj.Spindle(i).IOAssign.Update

                'Result Assign
                work_prPrjBack.Spindle(i).ResultAssign.Update = prPrj.Spindle(i).ResultAssign.Update
                ' All four result-assign tables are saved because CheckBoxAss later drives all
                ' four together.
                work_prPrjBack.Spindle(i).ResultAssign2.Update = prPrj.Spindle(i).ResultAssign2.Update
                work_prPrjBack.Spindle(i).ResultAssign3.Update = prPrj.Spindle(i).ResultAssign3.Update
                work_prPrjBack.Spindle(i).ResultAssign4.Update = prPrj.Spindle(i).ResultAssign4.Update

                'ID information
                work_prPrjBack.Spindle(i).IdInfo.Update = prPrj.Spindle(i).IdInfo.Update

                'Use Information
                work_prPrjBack.Spindle(i).ChUseUpdate = prPrj.Spindle(i).ChUseUpdate
                ' The use-update flags are saved next to their tables so the restore stage can
                ' return ChUseUpdate and JobUseUpdate along with the per-entry flags.
                work_prPrjBack.Spindle(i).JobUseUpdate = prPrj.Spindle(i).JobUseUpdate

                'Fieldbus I/O Assign
                work_prPrjBack.Spindle(i).FieldbusIOAssign.Update = prPrj.Spindle(i).FieldbusIOAssign.Update

                'TraceFunction
                work_prPrjBack.Spindle(i).TraceArmSysPara.Update = prPrj.Spindle(i).TraceArmSysPara.Update
                ' Tool LED is saved with the trace arm flag because the system checkbox marks and
                ' restores both.
                work_prPrjBack.Spindle(i).ToolLedAssign.Update = prPrj.Spindle(i).ToolLedAssign.Update
                'TraceJobPara
                For j = 0 To 98
                    work_prPrjBack.Spindle(i).TraceJobPara.Job(j).Update = prPrj.Spindle(i).TraceJobPara.Job(j).Update
                Next
                'TraceMonitor
                work_prPrjBack.Spindle(i).TraceFastenMonitorData.Update = prPrj.Spindle(i).TraceFastenMonitorData.Update

            Next

            ' Group of system, program, job and trace items. When the group box is enabled, or in
            ' fsMode, each item follows its own checkbox: 1 when ticked, 0 when not. When the
            ' group is disabled, the Else branch below sets every flag in the group to 0.
            If (fsMode = True Or Me.GroupBoxUn.Enabled = True) Then

                ' For each spindle, the system checkbox also sets the trace arm, tool LED, PFCS
                ' and ToolsNet flags. None of these four has a checkbox of its own here.
                For i = 0 To prPrj.SpindleCnt - 1

                    '-----System High Level Parameter: init target------------------
                    If (fsMode = True Or Me.CheckBoxSys.Checked = True) Then
                        'System High Level Parameter
                        prPrj.Spindle(i).SysPara.Update = 1
                        'TraceFunction
                        prPrj.Spindle(i).TraceArmSysPara.Update = 1
                        prPrj.Spindle(i).ToolLedAssign.Update = 1
                        'PFCSSetup
                        prPrj.Spindle(i).PFCSSetupData.Update = 1
                        'ToolsNet
                        prPrj.Spindle(i).ToolsNetSetupData.Update = 1

                    Else
                        'System High Level Parameter
                        prPrj.Spindle(i).SysPara.Update = 0
                        'TraceFunction
                        prPrj.Spindle(i).TraceArmSysPara.Update = 0
                        prPrj.Spindle(i).ToolLedAssign.Update = 0
                        'PFCSSetup
                        prPrj.Spindle(i).PFCSSetupData.Update = 0
                        'ToolsNet
                        prPrj.Spindle(i).ToolsNetSetupData.Update = 0

                    End If

                    '-----Program Parameter / Multi-channel Parameter: init target------------------
                    If (fsMode = True Or Me.CheckBoxPro.Checked = True) Then

                        ' Per-channel flags are chosen only for spindles whose Type is 1. For
                        ' other types the channel flags keep their current values, but ChUseUpdate
                        ' is still set to 1.
                        If prPrj.Spindle(i).Type = 1 Then
                            For j = 0 To 98
                                ' A channel is marked when fsMode is set or its ChUse entry is 1.
                                ' Its multi-channel flag is marked only if iChannel is also 1.
                                ' Example: ChUse(5)=1 with iChannel=0 marks CH(5) but clears
                                ' MuChPara(5), and ChUse(5)=0 outside fsMode clears both.
                                If (fsMode = True Or prPrj.Spindle(i).ChUse(j) = 1) Then
                                    'Program Parameter
                                    prPrj.Spindle(i).ProgPara.CH(j).Update = 1
                                    'Multi-channel Parameter
                                    If prPrj.Spindle(i).MuChPara(j).iChannel = 1 Then
                                        prPrj.Spindle(i).MuChPara(j).Update = 1
                                    Else
                                        prPrj.Spindle(i).MuChPara(j).Update = 0
                                    End If
                                Else
                                    'Program Parameter
                                    prPrj.Spindle(i).ProgPara.CH(j).Update = 0
                                    'Multi-channel Parameter
                                    prPrj.Spindle(i).MuChPara(j).Update = 0
                                End If

                            Next
                        End If

                        'Use Information
                        prPrj.Spindle(i).ChUseUpdate = 1

                    Else

                        ' With the program box off, only the program-channel flags and ChUseUpdate
                        ' are cleared. The multi-channel flags keep whatever value they already
                        ' had.
                        For j = 0 To 98
                            'Program Parameter
                            prPrj.Spindle(i).ProgPara.CH(j).Update = 0

                        Next

                        'Use Information
                        prPrj.Spindle(i).ChUseUpdate = 0

                    End If

                    '-----Job Parameter: init target--------------------------------
                    If (fsMode = True Or Me.CheckBoxJob.Checked = True Or Me.CheckBoxTraceJob.Checked = True) Then

                        ' Ticking either the job box or the trace-job box marks both job tables.
                        ' Only jobs with JobUse = 1 are set to 1, or every job under fsMode.
                        ' Unused jobs are not cleared and keep their existing flag.
                        For j = 0 To 98
                            If (fsMode = True Or prPrj.Spindle(i).JobUse(j) = 1) Then
                                'Job Parameter
                                prPrj.Spindle(i).JobPara.Job(j).Update = 1
                            End If

                        Next
                        'Use Information
                        prPrj.Spindle(i).JobUseUpdate = 1

                        ' Trace-job entries follow TraceJobUse the same way. TraceJobUseUpdate is
                        ' set to 1 whether or not any entry was marked.
                        For j = 0 To 98
                            If (fsMode = True Or prPrj.Spindle(i).TraceJobUse(j) = 1) Then
                                'TraceJobPara
                                prPrj.Spindle(i).TraceJobPara.Job(j).Update = 1
                            End If
                        Next
                        'TraceJobUseUpdateReset
                        prPrj.Spindle(i).TraceJobUseUpdate = 1
                    Else

                        ' With neither the job box nor the trace-job box ticked, every job and
                        ' trace-job flag and both of their use-update flags are cleared.
                        For j = 0 To 98
                            'Job Parameter
                            prPrj.Spindle(i).JobPara.Job(j).Update = 0

                        Next

                        'Use Information
                        prPrj.Spindle(i).JobUseUpdate = 0
                        For j = 0 To 98
                            'TraceJobPara
                            prPrj.Spindle(i).TraceJobPara.Job(j).Update = 0
                        Next
                        'TraceJobUseUpdateReset
                        prPrj.Spindle(i).TraceJobUseUpdate = 0
                    End If

                    '-----TraceFastenMonitor: init target-----------------------------------
                    If (fsMode = True Or Me.CheckBoxTraceFasteningMoni.Checked = True) Then

                        ' The trace fastening monitor has a single flag per spindle, set directly
                        ' from its checkbox or from fsMode.
                        prPrj.Spindle(i).TraceFastenMonitorData.Update = 1
                    Else
                        prPrj.Spindle(i).TraceFastenMonitorData.Update = 0
                    End If

                Next
            Else

                ' The group is disabled and fsMode is off, so every flag in the group is cleared
                ' whatever the checkboxes say, including the multi-channel and trace flags.
                ' PFCSSetupData and ToolsNetSetupData are not written in this branch.
                For i = 0 To prPrj.SpindleCnt - 1
                    'System High Level Parameter
                    prPrj.Spindle(i).SysPara.Update = 0

                    For j = 0 To 98
                        'Program Parameter
                        prPrj.Spindle(i).ProgPara.CH(j).Update = 0

                    Next

                    'Use Information
                    prPrj.Spindle(i).ChUseUpdate = 0

                    For j = 0 To 98
                        'Job Parameter
                        prPrj.Spindle(i).JobPara.Job(j).Update = 0
                    Next

                    'Use Information
                    prPrj.Spindle(i).JobUseUpdate = 0

                    ' The multi-channel flags are cleared here as well. This differs from the
                    ' enabled-group path, where an unticked program box leaves them alone.
                    For j = 0 To 98
                        'Multi-channel Parameter
                        prPrj.Spindle(i).MuChPara(j).Update = 0
                    Next

                    'TraceFunction
                    prPrj.Spindle(i).TraceArmSysPara.Update = 0
                    prPrj.Spindle(i).ToolLedAssign.Update = 0
                    'TraceJobPara
                    For j = 0 To 98
                        prPrj.Spindle(i).TraceJobPara.Job(j).Update = 0
                    Next
                    'TraceJobUseUpdateReset
                    prPrj.Spindle(i).TraceJobUseUpdate = 0
                    'TraceMonitor
                    prPrj.Spindle(i).TraceFastenMonitorData.Update = 0
                Next

            End If

            ' The I/O, result-assign, ID and fieldbus group uses the same pattern. An enabled
            ' group, or fsMode, follows each checkbox; a disabled group clears all four items.
            If (fsMode = True Or Me.GroupBoxKan.Enabled = True) Then

                For i = 0 To prPrj.SpindleCnt - 1

                    '-----I/O Assign: init target--------------------------------
                    If (fsMode = True Or Me.CheckBoxIO.Checked = True) Then
                        'I/O Assign
                        prPrj.Spindle(i).IOAssign.Update = 1
                    Else
                        'I/O Assign
                        prPrj.Spindle(i).IOAssign.Update = 0
                    End If

                    '-----Result Assign: init target-----------------------------------
                    If (fsMode = True Or Me.CheckBoxAss.Checked = True) Then
                        'Result Assign
                        prPrj.Spindle(i).ResultAssign.Update = 1
                        ' The four result-assign tables share one checkbox, so they are always
                        ' marked or cleared together.
                        prPrj.Spindle(i).ResultAssign2.Update = 1
                        prPrj.Spindle(i).ResultAssign3.Update = 1
                        prPrj.Spindle(i).ResultAssign4.Update = 1
                    Else
                        'Result Assign
                        prPrj.Spindle(i).ResultAssign.Update = 0
                        prPrj.Spindle(i).ResultAssign2.Update = 0
                        prPrj.Spindle(i).ResultAssign3.Update = 0
                        prPrj.Spindle(i).ResultAssign4.Update = 0

                    End If

                    '-----ID information: init target--------------------------------
                    If (fsMode = True Or Me.CheckBoxID.Checked = True) Then
                        'ID information
                        prPrj.Spindle(i).IdInfo.Update = 1
                    Else
                        'ID information
                        prPrj.Spindle(i).IdInfo.Update = 0
                    End If

                    '-----Fieldbus I/O Assign: init target----------------------------------
                    If (fsMode = True Or Me.CheckBoxFieldbus.Checked = True) Then

                        'Fieldbus I/O Assign
                        prPrj.Spindle(i).FieldbusIOAssign.Update = 1
                    Else
                        'Fieldbus I/O Assign
                        prPrj.Spindle(i).FieldbusIOAssign.Update = 0
                    End If

                    '-----Ladder-----------------------------------------------
                    If (fsMode = True) Then
                        ' Ladder image and comment flags are set only in fsMode. Outside fsMode
                        ' they are neither set nor cleared here, and no restore block writes them.
                        prPrj.Spindle(i).PlcData.LadderImageUpdate = 1
                        prPrj.Spindle(i).PlcData.CommentUpdate = 1
                    End If

                Next
            Else

                ' The group is disabled outside fsMode, so all of its flags are cleared for every
                ' spindle.
                For i = 0 To prPrj.SpindleCnt - 1
                    'I/O Assign
                    prPrj.Spindle(i).IOAssign.Update = 0

                    'Result Assign
                    prPrj.Spindle(i).ResultAssign.Update = 0
                    prPrj.Spindle(i).ResultAssign2.Update = 0
                    prPrj.Spindle(i).ResultAssign3.Update = 0
                    prPrj.Spindle(i).ResultAssign4.Update = 0

                    'ID information
                    prPrj.Spindle(i).IdInfo.Update = 0

                    'Fieldbus I/O Assign
                    prPrj.Spindle(i).FieldbusIOAssign.Update = 0

                Next
            End If

            ' The socket tray has its own group. UpdateSysInfo and UpdatePara follow
            ' CheckBoxSocketTray together, or are both cleared when the group is disabled.
            If (fsMode = True Or Me.GroupBoxSocketTray.Enabled = True) Then

                For i = 0 To prPrj.SpindleCnt - 1
                    '-----Socket Assign----------------------------------------------
                    If (fsMode = True Or Me.CheckBoxSocketTray.Checked = True) Then
                        prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo = 1
                        prPrj.Spindle(i).SocketTraySetupData.UpdatePara = 1
                    Else
                        prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo = 0
                        prPrj.Spindle(i).SocketTraySetupData.UpdatePara = 0
                    End If
                Next
            Else
                For i = 0 To prPrj.SpindleCnt - 1
                    prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo = 0
                    prPrj.Spindle(i).SocketTraySetupData.UpdatePara = 0
                Next
            End If

        End If

        '---------------------------------------------------------------------------
        '   ResultAssignCopy()
        '---------------------------------------------------------------------------
        ResultAssignCopy(prPrj)

        ' ResultAssignCopy runs just before this loop on every path, Auto mode included, once the
        ' flags are final. Each spindle pass runs in order: log, pick the connection, check the
        ' program memory area, read system information, run the controller-family checks, then
        ' uploadSp. The first non-COMPLETION result ends the loop.
        For i = 0 To prPrj.SpindleCnt - 1
            ' This entry logs the shared stopwatch's elapsed time with the spindle's Type rather
            ' than its index. The gOutPutLog call below carries the index.
            Call SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString() & " : -- Upload Main -- : SPD=" & prPrj.Spindle(i).Type)

            ' Start, sub-step and end entries bracket each pass, so the last entry logged shows
            ' where a failed pass stopped.
            MdlCommon.gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload Main Start : SPD=" & CStr(i))

            ' Every spindle is reached through spindle 0's pMbHnr, so one connection object serves
            ' the whole loop.
            pMbHnr = prPrj.Spindle(0).pMbHnr
            ' In fsMode, the register set of spindle i+1 is attached to that connection under ID 1
            ' before each pass; for example, pass i=0 attaches Spindle(1).pMbReg.
            ' _ModelFunctionLimit is fetched only here, but the Lite branch reads it in every
            ' mode, so outside fsMode it must already be set on this form.
            If fsMode = True Then
                pMbHnr.SetMbRegisterByID(1, prPrj.Spindle(i + 1).pMbReg)
                'Get the model function limit instance
                _ModelFunctionLimit = ModelFunctionLimit.GetInstance()
            End If

            'Platform Information check
            Dim ProgParaCheck As Hnr2K.mbProgParam
            ' SysInfo stays in scope for the whole pass because the checks and uploadSp both use
            ' what ReadSysInfo loads into it.
            Dim SysInfo As Hnr2K.mbSysInfo

            ' This program-parameter reader exists only to check the management area at the
            ' spindle's S_PRM_CODE_ADDRESS. Any result other than 1 fails the pass with -1 and
            ' logs the reader's message.
            ProgParaCheck = New Hnr2K.mbProgParam(pMbHnr, False, 1)

            'Program Memory Check
            If ProgParaCheck.LoadManagementArea(prPrj.Spindle(i).SysPara.S_PRM_CODE_ADDRESS) <> 1 Then
                rtn = -1
                MdlCommon.gOutPutLog(ProgParaCheck.LogMsg)
                Exit For
            Else
                ' The reader is released on success; only the failure path reads its LogMsg.
                ProgParaCheck = Nothing
            End If

            ' ReadSysInfo loads the controller's system information for the same code address. If
            ' it returns False, the final Else of this pass sets -1 and stops. Every string read
            ' from SysInfo.Item() has trailing Chr(0) characters trimmed before comparison.
            SysInfo = New Hnr2K.mbSysInfo(pMbHnr, 1)

            'ToolPlatform Check
            If SysInfo.ReadSysInfo(prPrj.Spindle(i).SysPara.S_PRM_CODE_ADDRESS) Then
                'check cordless softwareversion for BLE or non-BLE
                Dim strTempH8SVer As String = SysInfo.Item().H8SSoftVersion.Trim(Chr(0))
                ' Both version strings are read once per pass and reused by every
                ' version-dependent check below and by uploadSp.
                Dim strTempSHVer As String = SysInfo.Item().SHSoftVersion.Trim(Chr(0))
                ' The same Boolean is reused for both the fieldbus and the socket-tray
                ' availability results.
                Dim chVerAvFieldBus As Boolean = False

                ' Three controller families are handled: cordless with the normal toggle type,
                ' Lite, and everything else. A cordless controller with any other toggle type
                ' falls through to the later branches. Each branch runs the count-range checks
                ' (-10, -11, -12) in its own order, and only this branch checks fieldbus
                ' availability.
                If prPrj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess _
                    And MdlHNRHeader.CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.Normal Then

                    If fsMode = False Then
                        ' Outside fsMode, the H8S and then the SH version must pass. On failure,
                        ' the checker's own return code becomes the method's result.
                        rtn = MdlFileAndCtrVer.checkCordlessH8SSoftVersion(strTempH8SVer)
                        If rtn <> clsHNR2KDataConstants.COMPLETION Then
                            Exit For
                        End If

                        ' Unlike the H8S check, the SH check also receives the project.
                        rtn = MdlFileAndCtrVer.checkCordlessSHSoftVersion(prPrj, strTempSHVer)
                        If rtn <> clsHNR2KDataConstants.COMPLETION Then
                            Exit For
                        End If
                    End If

                    ' Count-range failures end the loop with their own code.
                    If Not ModelProcess_ProgramParameterSetup.Check_COUNT_Range(prPrj.ControllerType, prPrj.Spindle(i), strTempSHVer) Then
                        rtn = -10
                        Exit For
                    End If

                    If Not (ModelProcess_MultiChannelParameter.Check_COUNT_Range(prPrj.ControllerType, prPrj.Spindle(i), strTempSHVer)) Then
                        rtn = -11
                        Exit For
                    End If

                    ' The third argument of CheckIDCount is left at its default.
                    If Not ModelProcess_IDAreaAssign.CheckIDCount(prPrj.ControllerType, prPrj.Spindle(i), , strTempSHVer) Then
                        rtn = -12
                        Exit For
                    End If

                    ' Upload Logger Prohibit flag
                    bUploadLoggerProhibit = True

                    'Field type Parameter check
                    chVerAvFieldBus = ModelProcessCheckVersion.CheckVerAvailableFieldBus(prPrj.ControllerType, SysInfo.Item().ControllerType.Trim(Chr(0)))
                    'check difference between controller and file
                    If chVerAvFieldBus = False Then
                        ' If the controller does not support fieldbus, a file whose
                        ' S_PRM_FIELD_TYPE is nonzero is rejected with -15. When fieldbus is
                        ' supported, the value is not inspected.
                        If prPrj.Spindle(i).SysPara.S_PRM_FIELD_TYPE <> 0 Then
                            rtn = -15
                            Exit For
                        End If
                    End If

                    ' The availability flag is stored on the project and overwritten on each pass,
                    ' so it ends up holding the result of the last spindle checked.
                    prPrj.IsFieldBusAvailable = chVerAvFieldBus

                    '' SocketTray Parameter check
                    chVerAvFieldBus = ModelProcessCheckVersion.CheckVerAvailableSocketTray(prPrj, strTempSHVer, SysInfo.Item().ControllerType.Trim(Chr(0)))
                    'check difference between controller and file
                    If chVerAvFieldBus = False Then
                        ' If the socket tray is unavailable for this controller and SH version,
                        ' any nonzero SocketTraySel in the file gives -16. Otherwise the
                        ' availability is recorded on the project as with fieldbus.
                        If prPrj.Spindle(i).SocketTraySetupData.SocketTraySel <> 0 Then
                            rtn = -16
                            Exit For
                        End If
                    End If

                    prPrj.IsSocketTrayAvailable = chVerAvFieldBus

                    '' ToolType,ToolExtGear,ToolIntGear Special checks
                    If (fsMode = False) Then
                        ' A difference reported by CheckDifferToolInfo gives -2 without an
                        ' immediate exit. The rtn test after the branches stops the loop, and the
                        ' version-type check below is skipped because rtn is no longer COMPLETION.
                        If CheckDifferToolInfo(prPrj.Spindle(i).SysInfo, SysInfo.Item) Then
                            rtn = -2

                        Else
                            ' The project name must match the controller's Block4FreeArea text. On
                            ' a mismatch, only a Type 1 spindle prompts with message 34: Yes
                            ' continues and No gives -3. For other types, rtn keeps the value it
                            ' already had.
                            If (fsMode = False And prPrj.Name.Trim() <> Trim(SysInfo.Item().Block4FreeArea.Trim(Chr(0)))) Then
                                If prPrj.Spindle(i).Type = 1 Then
                                    ' The prompt waits for the user and can appear once for each
                                    ' Type 1 spindle, because the comparison repeats on every
                                    ' pass.
                                    If gMsgOut(34, "") = MsgBoxResult.Yes Then
                                        rtn = clsHNR2KDataConstants.COMPLETION
                                    Else
                                        rtn = -3
                                    End If
                                End If
                            Else
                                rtn = clsHNR2KDataConstants.COMPLETION
                            End If
                        End If
                    End If

                    ' The H8S/SH version-type consistency check in upload mode runs only for a
                    ' Type 1 spindle that has passed so far, and only outside fsMode. A failure
                    ' ends the loop with -1.
                    If rtn = clsHNR2KDataConstants.COMPLETION And prPrj.Spindle(i).Type = 1 Then
                        If fsMode = False Then

                            If checkH8SandSHSoftVersionTypeSame(prPrj, i, MdlFileAndCtrVer.SoftVersionTypeSame.useUpload, strTempH8SVer, strTempSHVer, 0) <> clsHNR2KDataConstants.COMPLETION Then
                                rtn = -1
                                Exit For
                            End If
                        End If

                    End If
                Else
                    ' Lite controllers. After the count checks, this branch also runs
                    ' logger-prohibit, danger-torque, I/O word data, socket-tray and
                    ' limited-version checks before the tool and name checks.
                    If prPrj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then

                        ' read program information

                        If fsMode = False Then
                            '-----------Non Single Platform Branch Start--------------------------------------------------------------------
                            'H8 and SH software version check before uploading
                            rtn = MdlFileAndCtrVer.checkLiteH8SSoftVersion(strTempH8SVer)
                            ' Unlike the other-controller branch, a failing Lite version check
                            ' always stops the loop. It is only reached outside fsMode.
                            If rtn <> clsHNR2KDataConstants.COMPLETION Then
                                Exit For

                            End If

                            rtn = MdlFileAndCtrVer.checkLiteSHSoftVersion(prPrj, strTempSHVer)
                            If rtn <> clsHNR2KDataConstants.COMPLETION Then
                                Exit For
                            End If
                            '-----------Non Single Platform Branch End----------------------------------------------------------------------
                        End If

                        If Not ModelProcess_ProgramParameterSetup.Check_COUNT_Range(prPrj.ControllerType, prPrj.Spindle(i), strTempSHVer) Then
                            rtn = -10
                            Exit For
                        End If

                        If Not (ModelProcess_MultiChannelParameter.Check_COUNT_Range(prPrj.ControllerType, prPrj.Spindle(i), strTempSHVer)) Then
                            rtn = -11
                            Exit For
                        End If

                        If Not ModelProcess_IDAreaAssign.CheckIDCount(prPrj.ControllerType, prPrj.Spindle(i), , strTempSHVer) Then
                            rtn = -12
                            Exit For
                        End If

                        If (prPrj.Spindle(i).Type = 1) Then
                            ' Only Type 1 spindles get the logger-prohibit check. CheckOk sets the
                            ' prohibit flag. ErrLoggerProhibit fails only if the program
                            ' parameters use the prohibited data output (-13) or the multi-channel
                            ' parameters do (-14). Any other result continues unchanged.
                            Select Case ModelProcessCheckVersion.CheckVerLoggerProhibit(prPrj, strTempSHVer)
                                Case ModelProcessCheckVersion.enmVerCheckResult.CheckOk
                                    ' Upload Logger Prohibit flag
                                    bUploadLoggerProhibit = True
                                Case ModelProcessCheckVersion.enmVerCheckResult.ErrLoggerProhibit
                                    If (ModelProcessCheckVersion.IsUseCheckProParaProhibitDataOut(prPrj.Spindle(i).ProgPara)) Then
                                        rtn = -13
                                        Exit For
                                    End If
                                    If (ModelProcessCheckVersion.IsUseCheckMultiChProhibitDataOut(prPrj.Spindle(i).MuChPara)) Then
                                        rtn = -14
                                        Exit For
                                    End If
                            End Select

                        End If

                        'Danger Torque data Check V1.16
                        If prPrj.Spindle(i).SysPara.S_PRM_UNIT = 3 Then
                            ' When S_PRM_UNIT is 3, isOverType5_1 must accept the SH version. This
                            ' test runs only outside fsMode and fails with -7.
                            If fsMode = False Then
                                If isOverType5_1(prPrj.ControllerType, strTempSHVer) = False Then
                                    rtn = -7
                                    Exit For
                                End If
                            End If
                        End If

                        '' I/O Word Data move Check for Upload
                        Dim ii As Integer

                        ' If checkLiteAllVersion reports Ver1241 for spindle 0, the I/O word data
                        ' test is skipped by jumping to conti. Otherwise it applies only when
                        ' there are two or more spindles. Example: with SpindleCnt = 2, spindle 0
                        ' having JobUse(3) = 1 gives -9; with a single spindle the test does not
                        ' run.
                        If MdlFileAndCtrVer.checkLiteAllVersion(prPrj, 0, MdlFileAndCtrVer.en_IntLiteAllVersion.Ver1241) = True Then
                            GoTo conti

                        End If
                        If 1 < prPrj.SpindleCnt Then
                            ' The test always examines spindle 0, whichever pass is running. Exit
                            ' For inside these scans leaves only the ii loop, and the second scan
                            ' runs even if the first already set -9.
                            For ii = 0 To 98
                                If prPrj.Spindle(0).JobUse(ii) = 1 Then
                                    rtn = -9
                                    Exit For
                                End If
                            Next

                            For ii = 0 To 98
                                If prPrj.Spindle(0).MuChPara(ii).iChannel <> 0 Then
                                    rtn = -9
                                    Exit For
                                End If
                            Next

                            ' This is what turns a -9 from either scan into leaving the spindle
                            ' loop.
                            If rtn = -9 Then
                                Exit For
                            End If

                        End If
' The jump target is reached either after the I/O word test or directly when the Ver1241 test
' passes.
conti:

                        '' SocketTray Parameter check
                        chVerAvFieldBus = ModelProcessCheckVersion.CheckVerAvailableSocketTray(prPrj, strTempSHVer, SysInfo.Item().ControllerType.Trim(Chr(0)))
                        'check difference between controller and file
                        If chVerAvFieldBus = False Then
                            If prPrj.Spindle(i).SocketTraySetupData.SocketTraySel <> 0 Then
                                rtn = -16
                                ' The Lite socket-tray check uses the SH version read from this
                                ' controller, and availability is recorded on the project as in
                                ' the cordless branch.
                                Exit For
                            End If
                        End If
                        prPrj.IsSocketTrayAvailable = chVerAvFieldBus

                        ' The two limited-version checks below are skipped only when the model
                        ' function limit enables ModeInspectionTorque and isLiteMoreVer14 holds
                        ' for this spindle and SH version. In every other case the flag is False
                        ' and a Type 1 spindle is checked.
                        Dim blnUnitMltiCh As Boolean = If(Me._ModelFunctionLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(prPrj, i, strTempSHVer), True, False)
                        Dim isLiteLimitedVersion = blnUnitMltiCh

                        'Limited Version Check 
                        If prPrj.Spindle(i).Type = 1 AndAlso isLiteLimitedVersion = False Then
                            'Limited Version Parameter check
                            For j = 0 To 98
                                ' Any channel whose fastening method value is 6 or more fails with
                                ' -18. The inner Exit For only ends the channel scan, so the test
                                ' after the loop is what leaves the spindle loop.
                                If prPrj.Spindle(i).ProgPara.CH(j).CH01_02_FASTENING_METHOD >= 6 Then
                                    rtn = -18
                                    Exit For
                                End If
                            Next
                            If rtn = -18 Then
                                Exit For
                            End If

                            'Result Assign Ex.item  Check
                            If prPrj.Spindle(i).ResultAssign.IsAssignExItem64 = True Then
                                ' Only the first result-assign table is tested for
                                ' IsAssignExItem64. A True result gives -17.
                                rtn = -17
                                Exit For
                            End If
                        End If

                        '' ToolType,ToolExtGear,ToolIntGear Special checks
                        If (fsMode = False) Then
                            ' A tool mismatch means the file's tool type equals neither ToolType2
                            ' nor ToolType4 from the controller, or either gear ratio differs.
                            ' Gears are compared numerically after Val, so "12.0" from the
                            ' controller matches a file value of 12. Any mismatch gives -2, and
                            ' the loop stops at the rtn test after the branches.
                            If (prPrj.Spindle(i).SysInfo.strToolType.Trim() <> Trim(SysInfo.Item().ToolType2.Trim(Chr(0))) _
                                And prPrj.Spindle(i).SysInfo.strToolType.Trim() <> Trim(SysInfo.Item().ToolType4.Trim(Chr(0)))) _
                                Or prPrj.Spindle(i).SysInfo.dblToolIntGear <> Val(Trim(SysInfo.Item().ToolIntGear.Trim(Chr(0)))) _
                                Or prPrj.Spindle(i).SysInfo.dblToolExtGear <> Val(Trim(SysInfo.Item().ToolExtGear.Trim(Chr(0)))) Then
                                rtn = -2

                            Else
                                ' This is the same name comparison and Type 1 prompt as in the
                                ' cordless branch; a declined prompt gives -3.
                                If (fsMode = False And prPrj.Name.Trim() <> Trim(SysInfo.Item().Block4FreeArea.Trim(Chr(0)))) Then
                                    If prPrj.Spindle(i).Type = 1 Then
                                        If gMsgOut(34, "") = MsgBoxResult.Yes Then
                                            rtn = clsHNR2KDataConstants.COMPLETION
                                        Else
                                            rtn = -3
                                        End If
                                    End If
                                Else
                                    rtn = clsHNR2KDataConstants.COMPLETION
                                End If
                            End If
                        End If

                        ' This is the same upload-mode consistency check as in the cordless
                        ' branch, run for a Type 1 spindle that has passed so far.
                        If rtn = clsHNR2KDataConstants.COMPLETION And prPrj.Spindle(i).Type = 1 Then

                            If fsMode = False Then

                                If checkH8SandSHSoftVersionTypeSame(prPrj, i, MdlFileAndCtrVer.SoftVersionTypeSame.useUpload, strTempH8SVer, strTempSHVer, 0) <> clsHNR2KDataConstants.COMPLETION Then
                                    rtn = -1
                                    Exit For
                                End If
                            End If

                        End If
                    Else
                        '-----------Non Single Platform Branch Start--------------------------------------------------------------------
                        'H8 software version check before uploading
                        rtn = MdlFileAndCtrVer.checkH8SSoftVersion(strTempH8SVer)
                        ' Other controllers: the H8S check always runs, but a failure ends the
                        ' loop only outside fsMode. In fsMode a failing code stays in rtn until
                        ' the name step replaces it with COMPLETION, because that step's
                        ' fsMode=False tests are false and reach the final Else.
                        If fsMode = False And rtn <> clsHNR2KDataConstants.COMPLETION Then
                            Exit For
                        End If
                        '-----------Non Single Platform Branch End----------------------------------------------------------------------

                        'Danger Torque data Check V1.16
                        If prPrj.Spindle(i).SysPara.S_PRM_UNIT = 3 Then
                            If fsMode = False Then
                                ' Unlike the Lite branch, this danger-torque test passes the H8S
                                ' version, not the SH version, to isOverType5_1.
                                If isOverType5_1(prPrj.ControllerType, strTempH8SVer) = False Then
                                    rtn = -7
                                    Exit For
                                End If
                            End If
                        End If

                        ' The count checks in this branch still receive the SH version read from
                        ' the controller.
                        If Not ModelProcess_ProgramParameterSetup.Check_COUNT_Range(prPrj.ControllerType, prPrj.Spindle(i), strTempSHVer) Then
                            rtn = -10
                            Exit For
                        End If

                        If Not (ModelProcess_MultiChannelParameter.Check_COUNT_Range(prPrj.ControllerType, prPrj.Spindle(i), strTempSHVer)) Then
                            rtn = -11
                            Exit For
                        End If

                        If Not ModelProcess_IDAreaAssign.CheckIDCount(prPrj.ControllerType, prPrj.Spindle(i), , strTempSHVer) Then
                            rtn = -12
                            Exit For
                        End If

                        '' SocketTray Parameter check
                        chVerAvFieldBus = ModelProcessCheckVersion.CheckVerAvailableSocketTray(prPrj, prPrj.Spindle(0).SysInfo.strSHVer, SysInfo.Item().ControllerType.Trim(Chr(0)))
                        'check difference between controller and file
                        If chVerAvFieldBus = False Then
                            ' Socket-tray availability here is judged from spindle 0's SH version
                            ' stored in the file, not from the version string just read from the
                            ' controller.
                            If prPrj.Spindle(i).SocketTraySetupData.SocketTraySel <> 0 Then
                                rtn = -16
                                Exit For
                            End If
                        End If
                        prPrj.IsSocketTrayAvailable = chVerAvFieldBus

                        '' ToolType,ToolExtGear,ToolIntGear Special checks
                        If (fsMode = False) Then
                            If (prPrj.Spindle(i).SysInfo.strToolType.Trim() <> Trim(SysInfo.Item().ToolType2.Trim(Chr(0))) _
                                And prPrj.Spindle(i).SysInfo.strToolType.Trim() <> Trim(SysInfo.Item().ToolType4.Trim(Chr(0)))) _
                                Or prPrj.Spindle(i).SysInfo.dblToolIntGear <> Val(Trim(SysInfo.Item().ToolIntGear.Trim(Chr(0)))) _
                                Or prPrj.Spindle(i).SysInfo.dblToolExtGear <> Val(Trim(SysInfo.Item().ToolExtGear.Trim(Chr(0)))) Then
                                rtn = -2
                                ' A tool mismatch jumps past the drive-slope and name checks. At
                                ' Skip_TOOL_CHANGE, the -2 value also skips the consistency check,
                                ' and the loop then exits.
                                GoTo Skip_TOOL_CHANGE
                            End If
                        End If

                        ' checkDriveSlope runs only outside fsMode. A False result gives -6 and
                        ' also skips the name prompt.
                        If (fsMode = False) AndAlso checkDriveSlope(prPrj, i, strTempH8SVer) = False Then
                            rtn = -6
                        Else
                            If (fsMode = False AndAlso prPrj.Name.Trim() <> Trim(SysInfo.Item().Block4FreeArea.Trim(Chr(0)))) Then
                                If prPrj.Spindle(i).Type = 1 Then
                                    If gMsgOut(34, "") = MsgBoxResult.Yes Then
                                        rtn = clsHNR2KDataConstants.COMPLETION
                                    Else
                                        rtn = -3
                                    End If
                                End If
                            Else
                                ' This is reached in fsMode for every spindle, and outside fsMode
                                ' when the names match. Either way it resets rtn to COMPLETION.
                                rtn = clsHNR2KDataConstants.COMPLETION
                            End If
                        End If

' The label is reached either after the name step or from the tool-mismatch jump.
Skip_TOOL_CHANGE:

                        If rtn = clsHNR2KDataConstants.COMPLETION And prPrj.Spindle(i).Type = 1 Then

                            If fsMode = False Then

                                If checkH8SandSHSoftVersionTypeSame(prPrj, i, MdlFileAndCtrVer.SoftVersionTypeSame.useUpload, strTempH8SVer, strTempSHVer, 0) <> clsHNR2KDataConstants.COMPLETION Then
                                    rtn = -1
                                    Exit For
                                End If
                            End If

                        End If
                    End If
                End If

                ' This is the common exit for codes the branches set without leaving the loop
                ' themselves, such as -2, -3 and -6, and for any other non-COMPLETION value left
                ' in rtn.
                If rtn <> clsHNR2KDataConstants.COMPLETION Then
                    Exit For

                End If

                MdlCommon.gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "UploadSp Start")
                ' uploadSp receives the project, this spindle, spindle 0, the loaded system
                ' information, the project name, this spindle's CName and index, and the SH
                ' version. Its result replaces rtn only on failure, which also stops the remaining
                ' spindles.
                ll_Res = Me.uploadSp(prPrj, prPrj.Spindle(i), prPrj.Spindle(0), SysInfo, prPrj.Name, True, prPrj.CName(i), True, i, strTempSHVer)

                If ll_Res <> clsHNR2KDataConstants.COMPLETION Then
                    rtn = ll_Res
                    Exit For

                End If
                MdlCommon.gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "UploadSp Normal End")
            Else
                ' ReadSysInfo failed for this spindle, so the pass fails with -1 and the log
                ' records the spindle index.
                rtn = -1
                MdlCommon.gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Read Sys Error : SPD=" & CStr(i))
                Exit For
            End If

            ' This entry is written only for a pass that got through uploadSp, so a missing end
            ' entry in the log marks the failed spindle.
            MdlCommon.gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod().ToString, "Upload Main End : SPD=" & CStr(i))

        Next i

        'Return to original value
        If (rtn = clsHNR2KDataConstants.COMPLETION) Then
            ' Restore after success. It runs whenever Auto is off, judged from the form even in
            ' fsMode. Items whose boxes are unticked get their saved flags back, ticked items are
            ' not restored here, and a disabled group has all its saved flags returned.
            If Not (Me.RadioButtonAuto.Checked = True) Then
                If (Me.GroupBoxUn.Enabled = True) Then
                    For i = 0 To prPrj.SpindleCnt - 1

                        '-----System High Level Parameter: init target------------------
                        If (Me.CheckBoxSys.Checked = False) Then
                            'System High Level Parameter
                            prPrj.Spindle(i).SysPara.Update = work_prPrjBack.Spindle(i).SysPara.Update
                            'TraceFunction
                            prPrj.Spindle(i).ToolLedAssign.Update = work_prPrjBack.Spindle(i).ToolLedAssign.Update
                            ' The trace arm and tool LED flags are restored together with the
                            ' system flag because the system checkbox marked them.
                            prPrj.Spindle(i).TraceArmSysPara.Update = work_prPrjBack.Spindle(i).TraceArmSysPara.Update
                        End If

                        '-----Program Parameter: init target------------------
                        If (Me.CheckBoxPro.Checked = False) Then
                            For j = 0 To 98
                                'Program Parameter
                                prPrj.Spindle(i).ProgPara.CH(j).Update = work_prPrjBack.Spindle(i).ProgPara.CH(j).Update

                            Next
                            'Use Information
                            prPrj.Spindle(i).ChUseUpdate = work_prPrjBack.Spindle(i).ChUseUpdate

                        End If

                        '-----Job Parameter: init target------------------
                        If (Me.CheckBoxJob.Checked = False And Me.CheckBoxTraceJob.Checked = False) Then
                            ' The job and trace-job tables are restored only when both boxes are
                            ' off, matching the either-box rule used when marking them.
                            For j = 0 To 98
                                'Job Parameter
                                prPrj.Spindle(i).JobPara.Job(j).Update = work_prPrjBack.Spindle(i).JobPara.Job(j).Update

                            Next
                            'Use Information
                            prPrj.Spindle(i).JobUseUpdate = work_prPrjBack.Spindle(i).JobUseUpdate
                            For j = 0 To 98
                                'TraceJobPara
                                prPrj.Spindle(i).TraceJobPara.Job(j).Update = work_prPrjBack.Spindle(i).TraceJobPara.Job(j).Update
                            Next
                            'TraceJobUseUpdateReset
                            prPrj.Spindle(i).TraceJobUseUpdate = work_prPrjBack.Spindle(i).TraceJobUseUpdate

                        End If

                        '-----Multi-channel Parameter: init target------------------
                        If (Me.CheckBoxMulti.Checked = False) Then
                            ' Here the multi-channel flags follow CheckBoxMulti, while the marking
                            ' stage set or cleared them under CheckBoxPro.
                            For j = 0 To 98
                                'Multi-channel Parameter
                                prPrj.Spindle(i).MuChPara(j).Update = work_prPrjBack.Spindle(i).MuChPara(j).Update

                            Next
                        End If
                        '-----TraceFastenMonitor: init target-----------------------------------
                        If (Me.CheckBoxTraceFasteningMoni.Checked = False) Then
                            prPrj.Spindle(i).TraceFastenMonitorData.Update = work_prPrjBack.Spindle(i).TraceFastenMonitorData.Update
                        End If

                    Next
                Else

                    ' This group's flags were all cleared before the upload because it was
                    ' disabled, so every saved flag in it is copied back for every spindle.
                    For i = 0 To prPrj.SpindleCnt - 1
                        'System High Level Parameter
                        prPrj.Spindle(i).SysPara.Update = work_prPrjBack.Spindle(i).SysPara.Update
                        'TraceFunction
                        prPrj.Spindle(i).ToolLedAssign.Update = work_prPrjBack.Spindle(i).ToolLedAssign.Update
                        prPrj.Spindle(i).TraceArmSysPara.Update = work_prPrjBack.Spindle(i).TraceArmSysPara.Update
                        For j = 0 To 98
                            'Program Parameter
                            prPrj.Spindle(i).ProgPara.CH(j).Update = work_prPrjBack.Spindle(i).ProgPara.CH(j).Update
                        Next
                        'Use Information
                        prPrj.Spindle(i).ChUseUpdate = work_prPrjBack.Spindle(i).ChUseUpdate

                        For j = 0 To 98
                            'Job Parameter
                            prPrj.Spindle(i).JobPara.Job(j).Update = work_prPrjBack.Spindle(i).JobPara.Job(j).Update
                        Next
                        'Use Information
                        prPrj.Spindle(i).JobUseUpdate = work_prPrjBack.Spindle(i).JobUseUpdate
                        For j = 0 To 98
                            'TraceJobPara
                            prPrj.Spindle(i).TraceJobPara.Job(j).Update = work_prPrjBack.Spindle(i).TraceJobPara.Job(j).Update
                        Next
                        'TraceJobUseUpdateReset
                        prPrj.Spindle(i).TraceJobUseUpdate = work_prPrjBack.Spindle(i).TraceJobUseUpdate
                        For j = 0 To 98
                            'Multi-channel Parameter
                            prPrj.Spindle(i).MuChPara(j).Update = work_prPrjBack.Spindle(i).MuChPara(j).Update

                        Next
                        'TraceMonitor
                        prPrj.Spindle(i).TraceFastenMonitorData.Update = work_prPrjBack.Spindle(i).TraceFastenMonitorData.Update
                    Next
                End If

                ' The I/O, result, ID and fieldbus items are restored the same way: unticked items
                ' in an enabled group, or the whole group when it is disabled.
                If (Me.GroupBoxKan.Enabled = True) Then
                    For i = 0 To prPrj.SpindleCnt - 1

                        '-----I/O Assign: init target-----------------------------
                        If (Me.CheckBoxIO.Checked = False) Then
                            'I/O Assign
                            prPrj.Spindle(i).IOAssign.Update = work_prPrjBack.Spindle(i).IOAssign.Update
                        End If

                        '-----Result Assign: init target--------------------------
                        If (Me.CheckBoxAss.Checked = False) Then
                            'Result Assign
                            prPrj.Spindle(i).ResultAssign.Update = work_prPrjBack.Spindle(i).ResultAssign.Update
                            ' The three extra result-assign tables come back with the first one
                            ' under the same checkbox.
                            prPrj.Spindle(i).ResultAssign2.Update = work_prPrjBack.Spindle(i).ResultAssign2.Update
                            prPrj.Spindle(i).ResultAssign3.Update = work_prPrjBack.Spindle(i).ResultAssign3.Update
                            prPrj.Spindle(i).ResultAssign4.Update = work_prPrjBack.Spindle(i).ResultAssign4.Update

                        End If

                        '-----ID information: init target-----------------------------
                        If (Me.CheckBoxID.Checked = False) Then
                            'ID Information
                            prPrj.Spindle(i).IdInfo.Update = work_prPrjBack.Spindle(i).IdInfo.Update
                        End If

                        '-----Fieldbus I/O Assign: init target-------------------------
                        If (Me.CheckBoxFieldbus.Checked = False) Then
                            'Fieldbus I/O Assign
                            prPrj.Spindle(i).FieldbusIOAssign.Update = work_prPrjBack.Spindle(i).FieldbusIOAssign.Update
                        End If
                    Next
                Else

                    For i = 0 To prPrj.SpindleCnt - 1
                        'I/O Assign
                        prPrj.Spindle(i).IOAssign.Update = work_prPrjBack.Spindle(i).IOAssign.Update
                        'Result Assign
                        prPrj.Spindle(i).ResultAssign.Update = work_prPrjBack.Spindle(i).ResultAssign.Update
                        prPrj.Spindle(i).ResultAssign2.Update = work_prPrjBack.Spindle(i).ResultAssign2.Update
                        prPrj.Spindle(i).ResultAssign3.Update = work_prPrjBack.Spindle(i).ResultAssign3.Update
                        prPrj.Spindle(i).ResultAssign4.Update = work_prPrjBack.Spindle(i).ResultAssign4.Update
                        'ID information
                        prPrj.Spindle(i).IdInfo.Update = work_prPrjBack.Spindle(i).IdInfo.Update
                        'Fieldbus I/O Assign
                        prPrj.Spindle(i).FieldbusIOAssign.Update = work_prPrjBack.Spindle(i).FieldbusIOAssign.Update

                    Next

                End If

                ' For the socket tray, an unticked box in an enabled group, or a disabled group,
                ' brings back both saved flags.
                If (Me.GroupBoxSocketTray.Enabled = True) Then
                    For i = 0 To prPrj.SpindleCnt - 1
                        '-----Socket Assign----------------------------------------------
                        If (Me.CheckBoxSocketTray.Checked = False) Then
                            prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdateSysInfo
                            prPrj.Spindle(i).SocketTraySetupData.UpdatePara = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdatePara
                        End If
                    Next
                Else
                    For i = 0 To prPrj.SpindleCnt - 1
                        prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdateSysInfo
                        prPrj.Spindle(i).SocketTraySetupData.UpdatePara = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdatePara
                    Next
                End If
            End If

        ElseIf rtn <> clsHNR2KDataConstants.COMPLETION Then
            ' Restore after failure. Most blocks here copy the saved flags back for items whose
            ' boxes are ticked, which are the items the marking stage may have set to 1. Unticked
            ' items keep the 0 written before the upload. The trace-monitor and socket-tray blocks
            ' test for an unticked box instead.
            If Not (Me.RadioButtonAuto.Checked = True) Then
                If (Me.GroupBoxUn.Enabled = True) Then
                    For i = 0 To prPrj.SpindleCnt - 1

                        '-----System High Level Parameter: init target------------------
                        If (Me.CheckBoxSys.Checked = True) Then
                            'System High Level Parameter
                            prPrj.Spindle(i).SysPara.Update = work_prPrjBack.Spindle(i).SysPara.Update
                            'TraceFunction
                            prPrj.Spindle(i).ToolLedAssign.Update = work_prPrjBack.Spindle(i).ToolLedAssign.Update
                            ' The system box brings back the trace arm and tool LED flags together
                            ' with the system flag.
                            prPrj.Spindle(i).TraceArmSysPara.Update = work_prPrjBack.Spindle(i).TraceArmSysPara.Update
                        End If

                        '-----Program Parameter: init target------------------
                        If (Me.CheckBoxPro.Checked = True) Then
                            For j = 0 To 98
                                'Program Parameter
                                prPrj.Spindle(i).ProgPara.CH(j).Update = work_prPrjBack.Spindle(i).ProgPara.CH(j).Update

                            Next
                            'Use Information
                            prPrj.Spindle(i).ChUseUpdate = work_prPrjBack.Spindle(i).ChUseUpdate

                        End If

                        '-----Job Parameter: init target------------------
                        If (Me.CheckBoxJob.Checked = True Or Me.CheckBoxTraceJob.Checked = True) Then
                            ' Ticking either the job box or the trace-job box restores both job
                            ' tables and both use-update flags.
                            For j = 0 To 98
                                'Job Parameter
                                prPrj.Spindle(i).JobPara.Job(j).Update = work_prPrjBack.Spindle(i).JobPara.Job(j).Update

                            Next
                            'Use Information
                            prPrj.Spindle(i).JobUseUpdate = work_prPrjBack.Spindle(i).JobUseUpdate
                            For j = 0 To 98
                                'TraceJobPara
                                prPrj.Spindle(i).TraceJobPara.Job(j).Update = work_prPrjBack.Spindle(i).TraceJobPara.Job(j).Update
                            Next
                            'TraceJobUseUpdateReset
                            prPrj.Spindle(i).TraceJobUseUpdate = work_prPrjBack.Spindle(i).TraceJobUseUpdate
                        End If

                        '-----Multi-channel Parameter: init target------------------
                        If (Me.CheckBoxMulti.Checked = True) Then
                            ' On this path, a ticked multi-channel box restores the multi-channel
                            ' flags.
                            For j = 0 To 98
                                'Multi-channel Parameter
                                prPrj.Spindle(i).MuChPara(j).Update = work_prPrjBack.Spindle(i).MuChPara(j).Update

                            Next
                        End If

                        '-----TraceFastenMonitor: init target-----------------------------------
                        If (Me.CheckBoxTraceFasteningMoni.Checked = False) Then
                            ' Unlike the blocks above, the trace-monitor flag is restored here
                            ' only when its box is unticked.
                            prPrj.Spindle(i).TraceFastenMonitorData.Update = work_prPrjBack.Spindle(i).TraceFastenMonitorData.Update
                        End If
                    Next
                Else

                    ' The group was disabled, so every flag it cleared before the upload is
                    ' restored for each spindle.
                    For i = 0 To prPrj.SpindleCnt - 1
                        'System High Level Parameter
                        prPrj.Spindle(i).SysPara.Update = work_prPrjBack.Spindle(i).SysPara.Update
                        'TraceFunction
                        prPrj.Spindle(i).ToolLedAssign.Update = work_prPrjBack.Spindle(i).ToolLedAssign.Update
                        prPrj.Spindle(i).TraceArmSysPara.Update = work_prPrjBack.Spindle(i).TraceArmSysPara.Update
                        For j = 0 To 98
                            'Program Parameter
                            prPrj.Spindle(i).ProgPara.CH(j).Update = work_prPrjBack.Spindle(i).ProgPara.CH(j).Update

                        Next
                        'Use Information
                        prPrj.Spindle(i).ChUseUpdate = work_prPrjBack.Spindle(i).ChUseUpdate

                        For j = 0 To 98
                            'Job Parameter
                            prPrj.Spindle(i).JobPara.Job(j).Update = work_prPrjBack.Spindle(i).JobPara.Job(j).Update
                        Next
                        'Use Information
                        prPrj.Spindle(i).JobUseUpdate = work_prPrjBack.Spindle(i).JobUseUpdate
                        For j = 0 To 98
                            'TraceJobPara
                            prPrj.Spindle(i).TraceJobPara.Job(j).Update = work_prPrjBack.Spindle(i).TraceJobPara.Job(j).Update
                        Next
                        'TraceJobUseUpdateReset
                        prPrj.Spindle(i).TraceJobUseUpdate = work_prPrjBack.Spindle(i).TraceJobUseUpdate

                        For j = 0 To 98
                            'Multi-channel Parameter
                            prPrj.Spindle(i).MuChPara(j).Update = work_prPrjBack.Spindle(i).MuChPara(j).Update

                        Next
                        'TraceMonitor
                        prPrj.Spindle(i).TraceFastenMonitorData.Update = work_prPrjBack.Spindle(i).TraceFastenMonitorData.Update
                    Next

                End If

                ' On failure, ticked boxes select which I/O, result, ID and fieldbus flags come
                ' back; a disabled group restores all of them.
                If (Me.GroupBoxKan.Enabled = True) Then
                    For i = 0 To prPrj.SpindleCnt - 1

                        '-----I/O Assign: init target-----------------------------
                        If (Me.CheckBoxIO.Checked = True) Then
                            'I/O Assign
                            prPrj.Spindle(i).IOAssign.Update = work_prPrjBack.Spindle(i).IOAssign.Update
                        End If

                        '-----Result Assign: init target--------------------------
                        If (Me.CheckBoxAss.Checked = True) Then
                            'Result Assign
                            prPrj.Spindle(i).ResultAssign.Update = work_prPrjBack.Spindle(i).ResultAssign.Update
                            prPrj.Spindle(i).ResultAssign2.Update = work_prPrjBack.Spindle(i).ResultAssign2.Update
                            prPrj.Spindle(i).ResultAssign3.Update = work_prPrjBack.Spindle(i).ResultAssign3.Update
                            prPrj.Spindle(i).ResultAssign4.Update = work_prPrjBack.Spindle(i).ResultAssign4.Update
                        End If

                        '-----ID information: init target-----------------------------
                        If (Me.CheckBoxID.Checked = True) Then
                            'ID information
                            prPrj.Spindle(i).IdInfo.Update = work_prPrjBack.Spindle(i).IdInfo.Update
                        End If

                        '-----Fieldbus I/O Assign: init target-------------------------
                        If (Me.CheckBoxFieldbus.Checked = True) Then
                            'Fieldbus I/O Assign
                            prPrj.Spindle(i).FieldbusIOAssign.Update = work_prPrjBack.Spindle(i).FieldbusIOAssign.Update
                        End If
                    Next
                Else

                    For i = 0 To prPrj.SpindleCnt - 1
                        'I/O Assign
                        prPrj.Spindle(i).IOAssign.Update = work_prPrjBack.Spindle(i).IOAssign.Update
                        'Result Assign
                        prPrj.Spindle(i).ResultAssign.Update = work_prPrjBack.Spindle(i).ResultAssign.Update
                        prPrj.Spindle(i).ResultAssign2.Update = work_prPrjBack.Spindle(i).ResultAssign2.Update
                        prPrj.Spindle(i).ResultAssign3.Update = work_prPrjBack.Spindle(i).ResultAssign3.Update
                        prPrj.Spindle(i).ResultAssign4.Update = work_prPrjBack.Spindle(i).ResultAssign4.Update
                        'ID information
                        prPrj.Spindle(i).IdInfo.Update = work_prPrjBack.Spindle(i).IdInfo.Update

                        'Fieldbus I/O Assign
                        prPrj.Spindle(i).FieldbusIOAssign.Update = work_prPrjBack.Spindle(i).FieldbusIOAssign.Update

                    Next

                End If

                ' As on the success path, the socket-tray flags come back only when the box is
                ' unticked or the group is disabled.
                If (Me.GroupBoxSocketTray.Enabled = True) Then
                    For i = 0 To prPrj.SpindleCnt - 1
                        '-----Socket Assign----------------------------------------------
                        If (Me.CheckBoxSocketTray.Checked = False) Then
                            prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdateSysInfo
                            prPrj.Spindle(i).SocketTraySetupData.UpdatePara = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdatePara
                        End If
                    Next
                Else
                    For i = 0 To prPrj.SpindleCnt - 1
                        prPrj.Spindle(i).SocketTraySetupData.UpdateSysInfo = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdateSysInfo
                        prPrj.Spindle(i).SocketTraySetupData.UpdatePara = work_prPrjBack.Spindle(i).SocketTraySetupData.UpdatePara
                    Next
                End If

            End If
        End If

        ' After a successful upload, message 86 is shown at most once if a spindle has
        ' SysPara.MultiSpdlUpd = 1. In manual mode this needs the system group enabled and its box
        ' ticked; in Auto mode any spindle counts.
        If rtn = clsHNR2KDataConstants.COMPLETION Then
            If Not (Me.RadioButtonAuto.Checked = True) Then
                If (Me.GroupBoxUn.Enabled = True) Then
                    For i = 0 To prPrj.SpindleCnt - 1
                        If (Me.CheckBoxSys.Checked = True And prPrj.Spindle(i).SysPara.MultiSpdlUpd = 1) Then
                            Call gMsgOut(86, "")
                            ' Leaving at the first matching spindle keeps the message from
                            ' repeating for the others.
                            Exit For
                        End If
                    Next
                End If
            Else
                For i = 0 To prPrj.SpindleCnt - 1
                    If (prPrj.Spindle(i).SysPara.MultiSpdlUpd = 1) Then
                        Call gMsgOut(86, "")
                        Exit For
                    End If
                Next
            End If
        End If
        Cursor.Current = Cursors.Default
        ' rtn is COMPLETION or the first failure from the spindle loop. The restore and message
        ' steps read it but never change it.
        Return rtn

    End Function

End Class
