' Reads a whole project from a connected controller over LAN, USB or a serial port into the global
' download project, and reports the outcome through the dialog result. OK_Button_Click checks the
' chosen device against the project on the selected tab, sets up and opens the port, then calls
' download. download finds the spindles, reads each one's system information, picks the controller
' family and hands each spindle to downloadSp. downloadSp runs a fixed chain of downloadXxx
' readers; each builds an Hnr2K reader on the shared pMbHnr connection, and the first nonzero
' result stops the chain. The channel, job and trace job bitmaps fill form-level flag arrays that
' later readers use to skip unused entries, and the chain polls CancelReq, which the Cancel button
' sets while OnDownLoad is 1.
Imports Hnr2K

''' <summary>
''' One download session lives in this form. The fields below carry state between the click handler,
''' the download chain, the timer and the cancel button. The downloadXxx readers depend on download
''' having set pMbHnr, pname and _ModelFunctionLimit first, so they are only meaningful when called
''' from inside download.
''' </summary>
Public Class frmDownload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the project the download will replace. The caller sets it; OK_Button_Click passes
    ''' it to ChkUpdate, then overwrites it with the matched project or with -1, meaning no existing
    ''' project is replaced. Any value other than -1 makes the handler close that project's port
    ''' before the device is opened again.
    ''' </summary>
    Public PIdx As Integer         'Setting Project index


    ''' <summary>
    ''' Connection of spindle 0 of the project being read. download assigns it on every spindle
    ''' pass, and every downloadXxx reader wraps this same object, so it must be set before any
    ''' reader runs.
    ''' </summary>
    Private pMbHnr As Hnr2K.mbHnr2K     'MODBUS

    ''' <summary>
    ''' Channel use flags copied from the channel bitmap in downloadSp, entries 0 to 98.
    ''' downloadSpProg reads them, and downloadSpMultiCh also sets an entry to 1 for each channel it
    ''' finds with multi-channel value 0.
    ''' </summary>
    Private masChUse(99) As Integer     'Channel use flag
    ''' <summary>
    ''' Job use flags copied from the job bitmap, entries 0 to 98; downloadSpJob reads only jobs
    ''' whose flag is 1.
    ''' </summary>
    Private masJobUse(99) As Integer    'Job use flag
    ''' <summary>
    ''' Trace job use flags from the trace job bitmap, or all zero when isOverType4 fails for the
    ''' spindle; downloadSpTraceJob reads only jobs whose flag is 1.
    ''' </summary>
    Private masTraceJobUse(99) As Integer    'TraceJob use flag

    ''' <summary>
    ''' 1 while the click handler is working, which makes Timer1_Tick show and step the progress
    ''' bar; reset to 0 at the end of the handler.
    ''' </summary>
    Private dlWait As Integer
    ''' <summary>
    ''' 1 from just before the port opens until the download has finished. Cancel_Button_Click uses
    ''' it to choose between setting a cancel request and closing the dialog.
    ''' </summary>
    Private OnDownLoad As Integer
    ''' <summary>
    ''' Set to 1 by the Cancel button during a download. The readers poll it and return
    ''' INT_CANCEL_REQ. If it is still 1 at the end of the click handler, the dialog result becomes
    ''' Cancel.
    ''' </summary>
    Public CancelReq As Integer
    ''' <summary>
    ''' Project name read from code address 1, set in download and passed to every PortError call in
    ''' the readers.
    ''' </summary>
    Private pname As String

    ''' <summary>
    ''' Result code the readers return for a user cancel; download passes it on as its own result.
    ''' </summary>
    Private INT_CANCEL_REQ As Integer = -3

    Private _fm As clsFormOption

    ''' <summary>
    ''' Singleton fetched at the start of download. The result area and program readers use its
    ''' ModeInspectionTorque flag to decide the unlimited area mode.
    ''' </summary>
    Private _ModelFunctionLimit As Models.ModelFunctionLimit
    ''' <summary>
    ''' Set per HG spindle in download from the controller type and SH version. When True, the
    ''' program and multi-channel readers also copy the logger prohibit data out value; when False,
    ''' those fields keep what they held.
    ''' </summary>
    Private bDownloadLoggerProhibit As Boolean = False

    ''' <summary>
    ''' Wires frmDownload_Load to the Load event after the designer has built the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmDownload_Load
    End Sub

    ''' <summary>
    ''' Returns the saved download selection when it is a valid index for a list of checkCount
    ''' items, otherwise 0. For example, 3 items with a saved selection of 3 give 0, and a saved
    ''' selection of 2 stays 2.
    ''' </summary>
    Private Function CheckDownloadSelectComb(checkCount As Integer, downloadSel As Integer) As Integer
        ' Starts from the saved value, so a valid index comes back unchanged.
        Dim newDownloadSel As Integer = downloadSel
        ' An index equal to or above the item count would point past the end of the list, so it is
        ' replaced by the first entry.
        If checkCount <= downloadSel Then
            newDownloadSel = 0
        End If
        Return newDownloadSel
    End Function
    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行うメイン関数
    '           (Command)
    '   引数:   Ｉｎｐｕｔ
    '               Sender          : Calling tool Object name
    '               e               : Calling tool Event name
    '           Output
    '               なし            : 
    '   機能説明:
    '   備考 (注意事項):
    '   '######################################################################################
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Runs one full download. It validates the device choice and decides which open project,
        ' if any, the result replaces. It then sets up GL_DownloadPro's port, opens it, calls
        ' download(0) between CheckPortBusy and ReleasePortBusy, shows the message for the result
        ' code and closes the port. Every Exit Sub comes before OK_Button is disabled, so an early
        ' exit leaves the controls as they were.
        Dim mbDeviceName As String
        Dim mbCName() As String
        Dim mbCName2() As String
        Dim pn As Integer
        Dim IPAddr As String
        Dim pn2 As Integer

        '読込み実行

        If blnDebugFlag Then
            ' In debug mode a new timing block starts: the stopwatch is reset, so each later log
            ' line shows the time since this click.
            GL_System.alLogMessage.Add(System.DateTime.Now.ToString & " : -----------------------------")
            GL_System.swLogMessage.Reset()
            ' The stopwatch runs until the end of the handler, where it is stopped for the closing
            ' log line.
            GL_System.swLogMessage.Start()
            GL_System.alLogMessage.Add(GL_System.swLogMessage.Elapsed.ToString & " : < Download Start >")
        End If

        ' Each port type needs a selection. LAN and serial stop with message 23 when nothing is
        ' chosen; USB instead falls back to a default entry and requires the USB DLL.
        If RadioButtonLAN.Checked = True Then
            If ComboBoxLan.SelectedIndex = -1 Then
                gMsgOut(23, "")     '装置未選択
                Exit Sub
            End If
        ElseIf RadioButtonUSB.Checked = True Then
            If ComboBoxUSB.SelectedIndex = -1 Then
                ' With no USB entry chosen, index 1 is selected rather than failing. That index
                ' later becomes the USB port number.
                ComboBoxUSB.SelectedIndex = 1
            End If
            ' The communication model is a shared instance; its IsExistUsbDll flag is checked
            ' before any USB access is attempted.
            Dim mbModel As Models.ModelCommunication = Models.ModelCommunication.GetInstance
            If mbModel.IsExistUsbDll = False Then
                gMsgOut(215, "")    'USB DLL が存在しないときのエラー
                Exit Sub
            End If
        Else
            If ComboBoxCom.SelectedIndex = -1 Then
                gMsgOut(23, "")     '装置未選択
                Exit Sub
            End If
        End If

        '選択された装置が他のプロジェクトリストに登録されているか
        pn2 = -1
        ' pn first holds the position of the selected project tab, then the tab's Tag turns it
        ' into a project index. It is -1 when no tab is open, and then no match is possible.
        If frmMdiMain.TabControlProject.TabCount <> 0 Then
            pn = frmMdiMain.TabControlProject.SelectedIndex
        Else
            pn = -1
        End If

        If RadioButtonLAN.Checked = True Then
            ' A LAN list item splits on the slash into the device name before it and the IP
            ' address after it. The address is compared with spindle 0 of the project on the
            ' selected tab.
            mbCName2 = ComboBoxLan.Items(ComboBoxLan.SelectedIndex).Split("/")    'LANの場合は、選択画面から容量名とIPアドレスを取得

            ' Trim removes the spaces around the slash, so the comparison is on the bare address.
            IPAddr = Trim(mbCName2(1))

            If pn >= 0 Then
                pn = frmMdiMain.TabControlProject.TabPages.Item(pn).Tag   'Get Project Index
                ' Only the project on the selected tab is compared. A device used by another open
                ' project does not set pn2, and the download then goes ahead without asking.
                If GL_System.Project(pn).Spindle(0).Port.Lan.IPAddress = IPAddr Then
                    pn2 = pn
                End If
            End If

            mbDeviceName = Trim(mbCName2(0))
        ElseIf RadioButtonUSB.Checked = True Then
            ' USB entries carry no device name, so the fixed text "USB" stands for the device in
            ' the messages below.
            mbDeviceName = "USB"

            If pn >= 0 Then
                pn = frmMdiMain.TabControlProject.TabPages.Item(pn).Tag   'Get Project Index
                ' A USB match means the selected tab's project uses the same USB port index as the
                ' current list selection.
                If GL_System.Project(pn).Spindle(0).Port.USB.Port = ComboBoxUSB.SelectedIndex Then
                    pn2 = pn
                End If
            End If
        Else
            ' For serial, the text before the slash of the COM entry is the device name and must
            ' equal the project name.
            mbCName = ComboBoxCom.Items(ComboBoxCom.SelectedIndex).Split("/")    'シリアルの場合は、選択画面からCOM番号を取得
            mbDeviceName = Trim(mbCName(0))

            If pn >= 0 Then
                pn = frmMdiMain.TabControlProject.TabPages.Item(pn).Tag   'Get Project Index
                ' Use = 1 marks a registered project slot; unregistered slots never match.
                If GL_System.Project(pn).Use = 1 Then                     'プロジェクトが登録されているか
                    If GL_System.Project(pn).Name = mbDeviceName Then     'プロジェクト名の比較
                        pn2 = pn                                          'それぞれの比較
                    End If
                End If
            End If
        End If

        ' The user is only asked about replacing when projects exist and the selected tab uses the
        ' same device. If projects exist but none matched, PIdx keeps the value the caller set.
        If (0 < GL_System.ProjectCnt) Then
            If pn2 <> (-1) Then                                             'プロジェクトに該当する装置以外の時は、エラーと返す
                Dim msg As String                                           '選択されている装置以外のプロジェクトを選択されたとき(83800202)
                Dim msgs() As String
                Dim dlrc As Integer

                ' The message template is formatted with the device name and split on commas, and
                ' only the last piece is shown. For example, a formatted text "a,b,c" passes "c"
                ' to gMsgOut.
                msg = String.Format(gMsgBoxData(81), mbDeviceName)          '同一装置を選択している(83800212)
                msgs = Split(msg, ",")
                Select Case (gMsgOut(81, msgs(UBound(msgs))))

                    ' The answer decides whether the matched project is kept (No), replaced (Yes)
                    ' or the click is abandoned (anything else).
                    Case MsgBoxResult.No                 '取込先プロジェクトの破棄

                        ' No keeps the open project and ties the download to no existing project,
                        ' shown by PIdx = -1.
                        PIdx = (-1)

                    ' Before the matched project is replaced, ChkUpdate checks the project in
                    ' PIdx, the caller-set index, for unsaved edits.
                    Case MsgBoxResult.Yes
                        '現在表示されているプロジェクトは変更されている？
                        If ChkUpdate(PIdx) Then
                            ' A Yes to message 85 saves the project first. Any other answer
                            ' replaces it without saving.
                            dlrc = gMsgOut(85, "") 'プロジェクトは変更されています
                            If dlrc = MsgBoxResult.Yes Then

                                '保存
                                Dim fileIndex As Integer = 0
                                ' Saving must return 1. A cancelled or failed save ends the click
                                ' with nothing changed.
                                If SaveProjectFileNameSelect(Me, GL_System.Project(pn2), GL_System.Project(pn2).iniFile.FILE_FILEDIRECTORY, _
                                             addExtentionHNR2(GL_System.Project(pn2).Name), fileIndex) <> 1 Then
                                    Exit Sub
                                End If
                                ' The edits are written to the file index the selection dialog
                                ' returned.
                                projectWrite(GL_System.Project(pn2), fileIndex)   '保存完了後に変更した内容を上書きする

                                ' A project whose spindle 0 port is open counts as online and
                                ' cannot be replaced, so the click stops after message 25 even
                                ' though the project was just saved.
                                If GL_System.Project(pn2).Spindle(0).OpenFlag Then      'オンラインだったら
                                    gMsgOut(25, "")                                     'ロードできません

                                    Exit Sub
                                End If

                                ' From here the matched project is the replacement target, and its
                                ' forms are closed before any data is read.
                                PIdx = pn2
                                ProjectFormClose(GL_System.Project(pn2))

                            Else
                                ' Same online check as after saving, for the case where the user
                                ' declined to save.
                                If GL_System.Project(pn2).Spindle(0).OpenFlag Then      'オンラインだったら
                                    gMsgOut(25, "")                                     'ロードできません

                                    Exit Sub
                                End If

                                PIdx = pn2
                                ProjectFormClose(GL_System.Project(pn2))
                            End If
                        Else
                            ' The project has no unsaved edits, so only the online check applies
                            ' before it is replaced.
                            If GL_System.Project(pn2).Spindle(0).OpenFlag Then      'オンラインだったら
                                gMsgOut(25, "")                                     'ロードできません

                                Exit Sub
                            End If

                            PIdx = pn2
                            ProjectFormClose(GL_System.Project(pn2))
                        End If

                    ' Any other answer abandons the click before anything is disabled or opened.
                    Case Else                                               '中止(83800192)
                        Exit Sub
                End Select
            End If
        Else
            ' With no projects in use, PIdx is forced to -1 so the download is not tied to any
            ' project.
            If (GL_System.ProjectCnt >= MAX_PROJECT_NUM) Then   'プロジェクトMAX
                gMsgOut(2, "")
                Exit Sub
            End If
            PIdx = (-1)
        End If

        ' After this point the handler never exits early, so the controls disabled here are always
        ' enabled again at its end.
        OK_Button.Enabled = False
        GroupBox1.Enabled = False

        ' The port of the project being replaced is closed so the same device can be opened for
        ' the download; its monitor lamp stops blinking.
        If PIdx <> -1 Then      'データベース処理を行っている時は、閉じる
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
            Cancel_Button.Enabled = True
        End If
        ' Starts the progress bar animation handled by Timer1_Tick.
        dlWait = 1

        If RadioButtonLAN.Checked = True Then
            ' The port mode is written both to spindle 0's port and to the ini data of
            ' GL_DownloadPro, so the downloaded project keeps the connection it was read over.
            GL_DownloadPro.Spindle(0).Port.Sw = PORT_MODE_LAN  'LAN
            GL_DownloadPro.iniFile.COMM_FLAG = PORT_MODE_LAN  'LAN
        ElseIf RadioButtonUSB.Checked = True Then
            GL_DownloadPro.Spindle(0).Port.Sw = PORT_MODE_USB  'USB
            GL_DownloadPro.iniFile.COMM_FLAG = PORT_MODE_USB  'USB
        Else
            GL_DownloadPro.Spindle(0).Port.Sw = PORT_MODE_SERIAL   'COM
            GL_DownloadPro.iniFile.COMM_FLAG = PORT_MODE_SERIAL  'COM
        End If

        ' The mode just written decides which list supplies the port details.
        If GL_DownloadPro.Spindle(0).Port.Sw = PORT_MODE_LAN Then  'LAN
            Dim strStr() As String

            ' Same split as above: the device name is before the slash and the IP address after
            ' it.
            strStr = ComboBoxLan.Items(ComboBoxLan.SelectedIndex).split("/")        'Name and Address
            GL_DownloadPro.Spindle(0).Port.Lan.IPAddress = Trim(strStr(1))          'IP Address
            GL_DownloadPro.iniFile.COMM_IP = Trim(strStr(1))                        'IP Address
            ' CName keeps the device name taken from the list for the downloaded project.
            GL_DownloadPro.Spindle(0).Port.CName = Trim(strStr(0))                  'Device name
        ElseIf GL_DownloadPro.Spindle(0).Port.Sw = PORT_MODE_USB Then
            ' The USB list index is used directly as the USB port number and as the ini value.
            GL_DownloadPro.Spindle(0).Port.USB.Port = ComboBoxUSB.SelectedIndex          'USB
            GL_DownloadPro.iniFile.COMM_USB = ComboBoxUSB.SelectedIndex        'USB
            ' For USB the device name is the list item's own text.
            GL_DownloadPro.Spindle(0).Port.CName = Trim(ComboBoxUSB.Items(ComboBoxUSB.SelectedIndex))                  'Device name
        Else
            Dim strStr() As String
            Dim pn6 As Integer

            strStr = ComboBoxCom.Items(ComboBoxCom.SelectedIndex).split("/")      'Name and Address
            ' The text from the fifth character of the part after the slash is parsed as the COM
            ' number and stored one lower, so a parsed 3 gives port 2. CInt throws if that text is
            ' not numeric.
            pn6 = CInt(Mid(strStr(1), 5))                                         'COM port no
            GL_DownloadPro.Spindle(0).Port.Com.Port = pn6 - 1                     'COM port no
            GL_DownloadPro.iniFile.COMM_COMPORT = pn6 - 1                         'COM port no
            GL_DownloadPro.Spindle(0).Port.CName = Trim(strStr(0))                'Device name
        End If

        'HNRのポートオープン
        'Port is open of HNR.
        MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Port open")
        ' Cancel is disabled while the port opens, and DoEvents lets the form repaint before the
        ' open call.
        Cancel_Button.Enabled = False     'Make not enable cancel botton
        Application.DoEvents()          'Window message

        ' Marks the download as running, so a Cancel click only sets CancelReq instead of closing
        ' the dialog.
        OnDownLoad = 1

        ' Opens port 0 of GL_DownloadPro. When the open fails, only Cancel is enabled again and no
        ' message is shown here.
        If ProjectPortOpen(GL_DownloadPro, 0, True, False, False) = True Then
            ' Once the port is open, Cancel is enabled again and DoEvents lets a pending click set
            ' CancelReq before any data is read.
            Cancel_Button.Enabled = True     'Make enable cancel botton
            Application.DoEvents()          'Window message
            ' A cancel clicked during the DoEvents above skips the read entirely and only closes
            ' the port.
            If CancelReq = 0 Then

                ' The lamp is paused while CheckPortBusy marks the port as busy, then blinks only
                ' while download runs.
                LabelMoniCol.PauseBlink()
                'HNRアクセスの開始
                'Start of HNR access.
                CheckPortBusy(GL_DownloadPro, 0, "frmDownload")

                LabelMoniCol.StartBlink()
                Dim dlrc As Integer                             'download result 
                ' download(0) reads into GL_DownloadPro. Its result is mapped as follows: -1 is a
                ' failed status, system information or reader read, with a separate message for
                ' serial; -2 means no tool model matched; -4 means no device was found; -5 and -8
                ' have their own messages; -6 and -7 show nothing and leave the dialog result
                ' unchanged. Any other value, including 0, counts as success.
                dlrc = download(0)                              'download
                ' The busy mark is released whatever download returned, before any message is
                ' shown.
                ReleasePortBusy(GL_DownloadPro, 0)
                LabelMoniCol.StopBlink()
                '------------------------------------
                If dlrc = -1 Then                               '装置から読込み中にエラーが発生した
                    If GL_DownloadPro.Spindle(0).Port.Sw = PORT_MODE_SERIAL Then
                        gMsgOut(118, "")
                    Else
                        gMsgOut(20, "")
                    End If
                    ' Setting DialogResult on a form shown with ShowDialog closes it once this
                    ' handler returns.
                    DialogResult = System.Windows.Forms.DialogResult.Cancel
                ElseIf dlrc = -2 Then
                    gMsgOut(28, "")
                    DialogResult = System.Windows.Forms.DialogResult.Cancel
                ElseIf dlrc = -4 Then
                    gMsgOut(114, "")                     'エラーコードを出さずにロードエラーになる(83801142)
                    DialogResult = System.Windows.Forms.DialogResult.Cancel
                ElseIf dlrc = -5 Then
                    gMsgOut(117, "")
                    DialogResult = System.Windows.Forms.DialogResult.Cancel
                ElseIf dlrc = -6 OrElse dlrc = -7 Then '------ES I/O Board Error(Tcu, Rm)-----
                    'nop
                ElseIf dlrc = -8 Then
                    gMsgOut(193, "")
                    DialogResult = System.Windows.Forms.DialogResult.Cancel
                Else
                    ' On success the port type and list selection are saved in GL_StartIni for the
                    ' next session. A cancel result of -3 also reaches this branch, and the
                    ' CancelReq check at the end of the handler then turns the dialog result back
                    ' to Cancel.
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    If RadioButtonUSB.Checked = True Then
                        ' USB always stores selection 0, since its list position is not kept.
                        GL_StartIni.DOWNLOAD_PORT = PORT_MODE_USB   'USB
                        GL_StartIni.DOWNLOAD_SEL = 0
                    ElseIf RadioButtonLAN.Checked = True Then
                        GL_StartIni.DOWNLOAD_PORT = PORT_MODE_LAN   'LAN
                        ' For LAN and serial, the list position of the device that was read is
                        ' stored.
                        GL_StartIni.DOWNLOAD_SEL = ComboBoxLan.SelectedIndex    'Inform upload port
                    Else
                        GL_StartIni.DOWNLOAD_PORT = PORT_MODE_SERIAL    'COM
                        GL_StartIni.DOWNLOAD_SEL = ComboBoxCom.SelectedIndex
                    End If
                End If
                '----

                ProjectPortClose(GL_DownloadPro, 0, True)              'HNRのポートクローズ
                ' Stopped again after the port close, so the lamp is off however the read ended.
                LabelMoniCol.StopBlink()
                Cancel_Button.Enabled = True     'Make enable cancel botton
            Else
                ' A cancel requested before any access still needs the opened port closed.
                ProjectPortClose(GL_DownloadPro, 0, True)              'HNRのポートクローズ
            End If
        Else
            ' A failed open leaves the port closed, so only the button and the window need
            ' updating.
            Cancel_Button.Enabled = True     'Make enable cancel botton
            Application.DoEvents()          'Window message
        End If

        ' From here a Cancel click closes the dialog instead of setting CancelReq.
        OnDownLoad = 0
        ' Closes the debug timing block started at the top of the handler.
        If blnDebugFlag = True Then
            GL_System.swLogMessage.Stop()
            GL_System.alLogMessage.Add(GL_System.swLogMessage.Elapsed.ToString & " : Download End.")
        End If

        ' Enabled again for every path that got past the point where they were disabled, so a
        ' failed or cancelled download can be retried.
        GroupBox1.Enabled = True
        OK_Button.Enabled = True
        ' The progress bar is hidden and reset on the next timer tick.
        dlWait = 0
        ' A cancel request overrides any dialog result set above.
        If CancelReq = 1 Then
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    '######################################################################################
    '   機能:   HNRとPC間のデータの照合処理及び保存処理の開始
    '   引数:   Ｉｎｐｕｔ
    '              sw  0:Download, 1:Verify
    '           Output
    '              Integer         : 0=処理完了
    '                                1=処理未完了(エラー)
    '   機能説明:
    '       DownloadとVerify以外は0を返す
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Public Function download(ByVal sw As Integer) As Integer
        ' Reads every spindle of the connected controller into GL_DownloadPro (sw 0 or 2) or
        ' GL_VerifyPro (any other sw). It returns 0 on success or a nonzero code: -1 for a failed
        ' status or system information read, -2 when no tool model matches, -4 when no spindle
        ' answers, -3 on cancel, or the nonzero result of a version check or of downloadSp. The
        ' first failing spindle ends the loop. The function limits are fetched first because the
        ' readers depend on them.
        _ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        Dim RetVal As Integer
        Dim ptool As MdlHNRHeader.STR_TOOLMODEL

        Dim pro As MdlHNRHeader.STR_PROJECT
        Dim devErr As Integer
        Dim OneSpSearched As Boolean
        Dim pStsCheck As Hnr2K.mbStsCheck
        Dim pSysInfo As Hnr2K.mbSysInfo
        Dim ChkErr As Integer       'EA500 error
        Dim spdlno As Integer
        Dim SHVer As String
        Dim H8SVer As String

        RetVal = 0

        ' ptool starts empty. The tool model lookups fill it, and it is copied into a spindle only
        ' when a model was found.
        ptool.Init()
        '対象プロジェクト選択
        If sw = 0 Or sw = 2 Then
            ' sw 2 reads into the download project like sw 0, but also swaps the register set for
            ' each spindle below.
            pro = GL_DownloadPro
        Else
            pro = GL_VerifyPro
        End If

        'Bitmapクリア
        For spdlno = 0 To 99
            ' Clears the multi-channel marker of all 100 channels of spindle 0, so afterwards only
            ' channels found by downloadSpMultiCh carry a nonzero iChannel.
            pro.Spindle(0).MuChPara(spdlno).iChannel = 0
        Next

        Cursor.Current = Cursors.WaitCursor
        MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : CheckSpindleStatus...")

        ' The status check runs on spindle 0's connection. A positive result is taken as the
        ' spindle count, 0 as no device and a negative value as a read error.
        pStsCheck = New Hnr2K.mbStsCheck(pro.Spindle(0).pMbHnr, 1)
        devErr = pStsCheck.CheckSpindleStatus(1)

        If devErr > 0 Then

            ' The spindle count comes straight from the status check and replaces any earlier
            ' count in the project.
            pro.SpindleCnt = devErr
            ' Code addresses are numbered from 1, so spindle 0 is addressed as 1, spindle 1 as 2,
            ' and so on; every reader uses this address.
            For spdlno = 0 To pro.SpindleCnt - 1
                pro.Spindle(spdlno).SysPara.S_PRM_CODE_ADDRESS = spdlno + 1 'Set codeaddress
            Next

            For spdlno = 0 To pro.SpindleCnt - 1
                ' Each spindle is read over spindle 0's connection, addressed by its own code
                ' address. The form field is refreshed every pass for the readers.
                pMbHnr = pro.Spindle(0).pMbHnr
                ' With sw 2, the connection is given the register set stored in Spindle(spdlno +
                ' 1) before each spindle is read.
                If sw = 2 Then
                    pMbHnr.SetMbRegisterByID(1, pro.Spindle(spdlno + 1).pMbReg)
                End If

                ' A new system information reader is built for each spindle on the shared
                ' connection.
                pSysInfo = New Hnr2K.mbSysInfo(pMbHnr, 1)


                ' A failed read of any spindle's system information gives -1 and ends the loop.
                If pSysInfo.ReadSysInfo(pro.Spindle(spdlno).SysPara.S_PRM_CODE_ADDRESS) = True Then
                    MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : SPD" & spdlno.ToString & " Start")

                    ' Version strings arrive padded with NUL characters, which are trimmed before
                    ' they are compared.
                    H8SVer = pSysInfo.Item.H8SSoftVersion.Trim(Chr(0))    'H8S version read
                    SHVer = pSysInfo.Item.SHSoftVersion.Trim(Chr(0))      'SH version read

                    ' Reset per spindle, so one spindle's model match cannot carry over to the
                    ' next.
                    OneSpSearched = False

                    ' The controller family is chosen from the H8S version. "IA" or "PA" with the
                    ' normal toggle type selects the cordless type, "HA" selects Lite, and
                    ' anything else is handled as the standard controller. Each branch checks a
                    ' version first and ends the loop on a nonzero check result.
                    If (((H8SVer = "IA") Or (H8SVer = "PA")) And (CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.Normal)) Then
                        pro.Spindle(spdlno).SysInfo.strToolType = pSysInfo.Item.ToolType4.Trim(Chr(0))
                        ' A nonzero cordless SH version check ends the loop, and its value becomes
                        ' download's result.
                        ChkErr = checkCordlessSHSoftVersion(pro, SHVer)
                        If ChkErr <> 0 Then
                            Exit For
                        End If
                        'section it model
                        If GetCordlessToolModel(pro.Spindle(spdlno).SysInfo.strToolType, ptool) <> -1 Then
                            ' The cordless branch looks up the model with the cordless lookup and
                            ' ToolType4 only.
                            OneSpSearched = True
                        End If

                        ' The controller type and file version are set from each spindle read, so
                        ' with several spindles the last one read decides.
                        pro.ControllerType = Enum_ControllerType.Handy2000CordLess
                        pro.isFileVer = getSelectCordlessControllerType(SHVer)
                        ' Fieldbus availability is only judged for HG spindles. downloadSpFieldbus
                        ' skips the read for cordless controllers when it is False.
                        If pro.Spindle(spdlno).Type = DEF_SP_TYPE_HG Then '<HG>

                            pro.IsFieldBusAvailable = Models.ModelProcessCheckVersion.CheckVerAvailableFieldBus(pro.ControllerType, pSysInfo.Item.ControllerType)

                        End If

                    ElseIf (H8SVer = "HA") Then
                        pro.Spindle(spdlno).SysInfo.strToolType = pSysInfo.Item.ToolType4.Trim(Chr(0))
                        ' The Lite branch checks the SH version with its own rule and then looks
                        ' up the model from ToolType4.
                        ChkErr = checkLiteSHSoftVersion(pro, SHVer)
                        If ChkErr <> 0 Then
                            Exit For
                        End If
                        'section it model
                        If GetToolModel(pro.Spindle(spdlno).SysInfo.strToolType, ptool) <> -1 Then
                            OneSpSearched = True
                        End If

                        pro.ControllerType = Enum_ControllerType.Handy2000Lite
                        pro.isFileVer = getSelectLiteControllerType(SHVer)
                    Else
                        ' The standard branch checks the H8S version instead of the SH version,
                        ' before the tool type is read.
                        ChkErr = checkH8SSoftVersion(H8SVer)
                        If ChkErr <> 0 Then
                            Exit For
                        End If
                        ' The standard branch tries ToolType2 first and, if no model matches,
                        ' retries with ToolType4, leaving whichever was tried last in strToolType.
                        pro.Spindle(spdlno).SysInfo.strToolType = pSysInfo.Item.ToolType2.Trim(Chr(0))
                        'section it model
                        If GetToolModel(pro.Spindle(spdlno).SysInfo.strToolType, ptool) <> -1 Then
                            OneSpSearched = True
                        Else
                            pro.Spindle(spdlno).SysInfo.strToolType = pSysInfo.Item.ToolType4.Trim(Chr(0))
                            If GetToolModel(pro.Spindle(spdlno).SysInfo.strToolType, ptool) <> -1 Then
                                OneSpSearched = True
                            End If
                        End If
                        pro.ControllerType = Enum_ControllerType.Handy2000
                        ' The file version for the standard controller is derived from the H8S
                        ' version rather than the SH version.
                        pro.isFileVer = setSelectControllerType(H8SVer)
                    End If

                    ' Without a matched tool model the spindle is not read and download returns
                    ' -2.
                    If OneSpSearched = True Then
                        ' The matched model replaces the spindle's tool data.
                        pro.Spindle(spdlno).Tool = ptool

                        ' Only the spindle at code address 1 sets the project name, taken from
                        ' Block4FreeArea; an empty or blank name becomes "NEW PROJECT".
                        If pro.Spindle(spdlno).SysPara.S_PRM_CODE_ADDRESS = 1 Then  '基本のコードアドレスの時だけ
                            pro.Name = pSysInfo.Item.Block4FreeArea.Trim(Chr(0))

                            If pro.Name.Trim.Length < 1 Then         '名前が空だったら、プロジェクト名を入れる
                                pro.Name = "NEW PROJECT"
                            End If
                        End If

                        ' The controller name is kept per spindle in pro.CName.
                        pro.CName(spdlno) = pSysInfo.Item.Block0ControllerName.Trim(Chr(0))
                        ' pname is kept for the PortError calls of the readers; it holds the name
                        ' set by code address 1.
                        pname = pro.Name

                        ' Every text value read from the system information is NUL-trimmed before
                        ' it is stored.
                        pro.Spindle(spdlno).SysInfo.strToolSerialNum = pSysInfo.Item.ToolSerNo.Trim(Chr(0)) 'Set ToolSerialNumber
                        pro.Spindle(spdlno).SysInfo.lngTighteningID = pSysInfo.Item.TightningId()

                        'Regist Tool internal gear ratio, external gear ratio, and zero setting value to spindle structure.
                        pro.Spindle(spdlno).SysInfo.dblToolIntGear = Double.Parse(pSysInfo.Item.ToolIntGear.Trim(Chr(0)))
                        ' Double.Parse throws on text that is not a number, while the two integer
                        ' values below fall back to 0 on bad text.
                        pro.Spindle(spdlno).SysInfo.dblToolExtGear = Double.Parse(pSysInfo.Item.ToolExtGear.Trim(Chr(0)))
                        ' A tool zero value that is not an integer is stored as 0 instead of
                        ' failing the download.
                        If Not Integer.TryParse(pSysInfo.Item.ToolInitZero.Trim(Chr(0)), pro.Spindle(spdlno).SysInfo.intToolInitial0) Then
                            pro.Spindle(spdlno).SysInfo.intToolInitial0 = 0
                        End If
                        If Not Integer.TryParse(pSysInfo.Item.ToolCheckVal.Trim(Chr(0)), pro.Spindle(spdlno).SysInfo.intToolCheckValue) Then
                            pro.Spindle(spdlno).SysInfo.intToolCheckValue = 0
                        End If
                        ' The remaining fields are stored per spindle for display and for the
                        ' version checks that follow.
                        pro.Spindle(spdlno).SysInfo.strBlock0SerialNum = pSysInfo.Item.Block0SerNum.Trim(Chr(0))

                        ' The stored SH version of spindle 0 is what downloadSp later uses for the
                        ' socket tray check.
                        pro.Spindle(spdlno).SysInfo.strH8SVer = pSysInfo.Item.H8SSoftVersion.Trim(Chr(0))
                        pro.Spindle(spdlno).SysInfo.strSHVer = pSysInfo.Item.SHSoftVersion.Trim(Chr(0))
                        pro.Spindle(spdlno).SysInfo.strRemoteIOMount = pSysInfo.Item.RemoteIOMount.Trim(Chr(0))
                        pro.Spindle(spdlno).SysInfo.strFileSysVer = pSysInfo.Item.FileSystemVersion.Trim(Chr(0))
                        'section controler type
                        pro.Spindle(spdlno).SysInfo.strControllerType = pSysInfo.Item.ControllerType.Trim(Chr(0))
                        'section dip switch data
                        pro.Spindle(spdlno).SysInfo.SoftDipSw1 = pSysInfo.Item.SoftDipSw1.Trim(Chr(0))
                        pro.Spindle(spdlno).SysInfo.SoftDipSw2 = pSysInfo.Item.SoftDipSw2.Trim(Chr(0))
                        ' Marks that the two dip switch values were taken from the controller.
                        pro.Spindle(spdlno).SysInfo.SoftDipSwFlag = True

                        ' The logger prohibit flag is only refreshed for HG spindles. For other
                        ' spindles it keeps the value from an earlier spindle or an earlier
                        ' download on this form.
                        If pro.Spindle(spdlno).Type = DEF_SP_TYPE_HG Then
                            bDownloadLoggerProhibit = Models.ModelProcessCheckVersion.CheckVerLoggerProhibitDataOut(pro.ControllerType, SHVer)
                        End If

                        ' Reads every parameter group of this spindle. Its nonzero result,
                        ' including a cancel, becomes download's result.
                        RetVal = downloadSp(pro, pro.Spindle(spdlno))
                        If RetVal <> 0 Then     'downloadSp error
                            ChkErr = RetVal
                            Exit For
                        End If
                    Else
                        ' No tool model matched for this spindle.
                        ChkErr = -2
                        Exit For
                    End If
                Else
                    ' The system information read failed.
                    ChkErr = -1
                    Exit For
                End If

                ' A cancel seen between spindles ends the loop with -3.
                If CancelReq = 1 Then
                    ChkErr = -3
                    Exit For
                End If

            Next spdlno

        Else    'devErr <= 0

            If devErr = 0 Then
                ' A status check result of 0 means no spindle answered.
                ChkErr = -4   '装置が見つからない
            Else
                ' A negative status check result is reported like a read failure.
                ChkErr = -1
            End If
        End If

        ' The wait cursor set above is restored on every path, since there is no early return.
        Cursor.Current = Cursors.Default

        ' The project, possibly partly filled, is stored back into the global it came from, even
        ' after a failure.
        If sw = 0 Or sw = 2 Then
            GL_DownloadPro = pro
        Else
            GL_VerifyPro = pro
        End If

        ' ChkErr is never set on the success path, so it is 0 when every spindle was read and
        ' every check returned 0.
        Return (ChkErr)
    End Function

    '######################################################################################
    '   機能:   スピンドル単位のHNRとPC間のデータの照合処理及び保存処理(downloadのSubRoutine)
    '   引数:   Ｉｎｐｕｔ
    '              sw    0 Download, 1 verify, 2 Tinching, 3 Playing back
    '           Output
    '              なし
    '   機能説明:
    '       HNRより読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '       データがHNRになくても0を返す
    '
    '   '######################################################################################
    Private Function downloadSp(ByRef pro As MdlHNRHeader.STR_PROJECT, ByRef spdl As MdlHNRHeader.STR_SPINDLE) As Integer
        ' Reads one spindle's groups in a fixed order. HG spindles first get cordless, trace arm
        ' and socket tray information and the three bitmaps. Then come system parameters, PFCS,
        ' socket tray settings, program, multi-channel, job and trace job data, IO and result
        ' assignments, ID areas, fieldbus, PLC ladder and trace monitor settings. Each step runs
        ' only while RetVal is 0, and a cancel returns INT_CANCEL_REQ at once. The bitmaps must
        ' come before the readers that use their flags.
        Dim RetVal As Integer
        Dim i As Integer

        ' RetVal is the chain's only state; once nonzero, every later step is skipped and the
        ' value is returned unchanged.
        RetVal = 0
        '-Get cordless system information
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Cordless System infomation processing... : SPD=" & spdl.Type)
            ' Controllers that are not cordless get default cordless information instead of a
            ' read.
            If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                RetVal = downloadCordlessSysInfo(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.CordlessInfo)
            Else
                spdl.CordlessInfo.Init()
            End If
            ' A cancel during the cordless read is seen here and returns at once, before any
            ' further step.
            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        '-Get Trace arm system information
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Trace Arm System infomation processing... : SPD=" & spdl.Type)
            ' Trace arm information is read only when isOverType4 holds for this spindle and
            ' controller type; otherwise defaults are set.
            If isOverType4(spdl, pro.ControllerType) Then
                RetVal = downloadTraceArmSysInfo(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.TraceArmSysInfo)
            Else
                spdl.TraceArmSysInfo.Init()
            End If
            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        '-Get socket tray system information
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Socket tray System infomation processing... : SPD=" & spdl.Type)
            ' Socket tray availability is always judged from spindle 0's SH version and controller
            ' type string. The result is also used by downloadSpSysp and the socket tray settings
            ' step; for non-HG spindles the earlier value stays.
            pro.IsSocketTrayAvailable = Models.ModelProcessCheckVersion.CheckVerAvailableSocketTray(pro, pro.Spindle(0).SysInfo.strSHVer, pro.Spindle(0).SysInfo.strControllerType)

            If pro.IsSocketTrayAvailable Then
                RetVal = downloadSpSocketTraySysParam(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.SocketTrayInfo, spdl.SocketTraySetupData)
            Else
                ' Both socket tray structures are reset when trays are unavailable, so data from
                ' an earlier read does not stay.
                spdl.SocketTrayInfo.Init()
                spdl.SocketTraySetupData.Init()
            End If

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        '-CHANNEL BITMAP-----------------------------------------------------------
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then   'NOError and HNR
            ' Channel flags go into spdl.ChUse and spdl.OldChUse. The copy into masChUse below is
            ' what the later program and multi-channel readers see.
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : CHANNEL BITMAP processing... : SPD=" & spdl.Type)
            'Channel Bitmap Download(use/not use)
            RetVal = downloadChBitmap(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ChUse, spdl.OldChUse)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
            'Save use and not use
            '以前はChファイルをここに読み込んでいたが、Ver3からheaderのみ取得に切り替わり、bitMAP搬送に変更
            For i = 0 To 98
                ' Copies the 99 flags at indices 0 to 98 into the form array.
                masChUse(i) = spdl.ChUse(i)
            Next
        End If

        '-JOB BITMAP--------------------------------------------
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then   'NOError and HNR
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : JOB BITMAP processing... : SPD=" & spdl.Type)

            ' Job flags from the controller; copied below into masJobUse for downloadSpJob.
            RetVal = downloadJobBitmap(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.JobUse)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
            'Save use and not use
            For i = 0 To 98
                masJobUse(i) = spdl.JobUse(i)
            Next
        End If

        '-TRACE JOB BITMAP--------------------------------------------
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then   'NOError and HNR
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : TRACE JOB BITMAP processing... : SPD=" & spdl.Type)

            ' Trace job flags are read only when isOverType4 holds. Otherwise all 99 are cleared,
            ' so no trace job is read later.
            If isOverType4(spdl, pro.ControllerType) Then
                RetVal = downloadTraceJobBitmap(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.TraceJobUse)
            Else
                For i = 0 To 98
                    spdl.TraceJobUse(i) = 0
                Next
            End If

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
            'Save use and not use
            For i = 0 To 98
                ' masTraceJobUse is what downloadSpTraceJob checks.
                masTraceJobUse(i) = spdl.TraceJobUse(i)
            Next

        End If


        'System Parameter-----------------
        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : SystemParam processing... : SPD=" & spdl.Type)
            ' System parameters are read for every spindle type. They also fill the LED assignment
            ' and the trace arm parameters, whose S_PRM_TABLE_SELECT gates the trace job and trace
            ' monitor steps further down. The code address read back here is the one later steps
            ' use.
            RetVal = downloadSpSysp(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.SysPara, spdl.ToolLedAssign, spdl.TraceArmSysPara)
        End If

        ' PFCS setup is read only for controller types at or above Handy2000 in enum order.
        If RetVal = 0 AndAlso pro.ControllerType >= Enum_ControllerType.Handy2000 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : PFCS processing... : SPD=" & spdl.Type)
            RetVal = downloadSpPFCS(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.PFCSSetupData)
        End If

        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Socket Tray Setting processing... : SPD=" & spdl.Type)
            ' Uses the availability worked out in the socket tray information step. When trays are
            ' unavailable, RetVal stays 0 and nothing is read.
            If pro.IsSocketTrayAvailable Then
                RetVal = downloadSpSocketTray(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.SocketTraySetupData)
            End If
        End If
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : ProgramParam processing... : SPD=" & spdl.Type)
            ' Only channels flagged 1 in masChUse are read.
            RetVal = downloadSpProg(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ProgPara, masChUse)
        End If

        'Read MultiCh Param
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : MultiChParam processing... : SPD=" & spdl.Type)
            ' masChUse is passed so the reader can mark the channels it finds.
            RetVal = downloadSpMultiCh(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.MuChPara, masChUse)
        End If

        '-Job----------------------------
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Job processing... : SPD=" & spdl.Type)
            ' Only jobs flagged 1 in masJobUse are read.
            RetVal = downloadSpJob(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.JobPara, masJobUse)
        End If

        '-Trace Job----------------------------
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG AndAlso spdl.TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
            ' Trace jobs are read only for HG spindles with a nonzero trace arm table selection.
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : TraceJob processing... : SPD=" & spdl.Type)
            RetVal = downloadSpTraceJob(spdl, masTraceJobUse)
        End If

        '-IOAssign----------------
        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : IOAssign processing... : SPD=" & spdl.Type)
            ' IO assignments are read for every spindle type.
            RetVal = downloadSpIO(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.IOAssign)
        End If

        '-ResultAssign ----------
        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : ResultAssign processing... : SPD=" & spdl.Type)
            ' The basic result area comes first; the three monitor areas follow with their own
            ' readers.
            RetVal = downloadSpResult(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign)
        End If

        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : ResultAssign(FasMoni) processing... : SPD=" & spdl.Type)
            ' The FAS, torque and trace history readers each get pro.ControllerType, so an area
            ' the controller reports as empty can be filled with that type's defaults.
            RetVal = downloadSpResult2(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign2, pro.ControllerType)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : ResultAssign(TrqMoni) processing... : SPD=" & spdl.Type)
            RetVal = downloadSpResult3(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign3, pro.ControllerType)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If
        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : ResultAssign(TrqCrvMoni) processing... : SPD=" & spdl.Type)
            RetVal = downloadSpResult4(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.ResultAssign4, pro.ControllerType)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        'Read ID(VIN) Information Assign
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : ID(VIN) Infomation Assign processing... : SPD=" & spdl.Type)
            ' ID information is reset before the read, so areas the reader does not fill keep
            ' their initial values.
            spdl.IdInfo.Init() 'Allocate ID Information(VIN)

            RetVal = downloadSpIDInfo(pro, spdl)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        'Fieldbus IO Assigh Info
        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fieldbus IO Assign processing... : SPD=" & spdl.Type)
            ' Fieldbus values are written into spdl.SysPara after the system parameters, so the
            ' fieldbus fields read here replace the ones set there.
            RetVal = downloadSpFieldbus(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.FieldbusIOAssign, spdl.SysPara)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        'Read PLC Ladder Program
        If RetVal = 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : PLC Ladder Data processing... : SPD=" & spdl.Type)
            ' PLC ladder data is read for every spindle type.
            RetVal = downloadSpPlcLadderData(spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.PlcData)

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If

        'Read Trace Fastening Monitor Setting --------------------
        If RetVal = 0 AndAlso spdl.Type = DEF_SP_TYPE_HG AndAlso spdl.TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Trace Fastening Monitor processing... : SPD=" & spdl.Type)

            ' Without isOverType4, the monitor settings and their colors fall back to defaults
            ' built from the LED assignment.
            If isOverType4(spdl, pro.ControllerType) Then
                RetVal = downloadSpTraceFasteningMoniSetting(pro, spdl.SysPara.S_PRM_CODE_ADDRESS, spdl.TraceFastenMonitorData, spdl.ToolLedAssign)
            Else
                spdl.TraceFastenMonitorData.Init()
                spdl.TraceFastenMonitorData.InitColorAssign(spdl.ToolLedAssign)
            End If

            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        End If
        ' 0 when every step that ran succeeded.
        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNR Cordless System Informationのデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No. (1 origin)
    '               pCordlessSysInfo       : File name to be preserved
    '            Output
    '               なし            : 
    '   機能説明:
    '   備考 (注意事項):
    '   '######################################################################################
    Private Function downloadCordlessSysInfo(ByVal id As Integer, ByRef pCordlessSysInfo As MdlHNRHeader.STR_CORDLESS_SYSINFO) As Integer
        ' Reads the cordless system information of the spindle at code address id and copies it
        ' into pCordlessSysInfo. The reader is built on the shared connection, in relay unit mode
        ' when the function limits ask for it. Returns 0 on success, or -1 with the reader's
        ' message logged when the read does not return 1.
        Dim RetVal As Integer
        Dim modelFunctionLimit As Models.ModelFunctionLimit
        Dim pMbHnr As Hnr2K.mbCordlessSysInfo

        RetVal = 0
        modelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        ' The relay unit mode passed here matches the extra fields copied further down.
        pMbHnr = New Hnr2K.mbCordlessSysInfo(Me.pMbHnr, 1, modelFunctionLimit.ModeRelayUnit)

        'read system information-----------------------------------------
        If pMbHnr.ReadSysInfoCordLess(id) = 1 Then
            ' Text values are NUL-trimmed; the MAC and 32-bit addresses are copied as read.
            pCordlessSysInfo.WirelessModuleSoftVer = pMbHnr.Item.SoftVersion.Trim(Chr(0))
            pCordlessSysInfo.WirelessModuleLibVer = pMbHnr.Item.LibraryVersion.Trim(Chr(0))
            pCordlessSysInfo.WirelessModuleMacAddress = pMbHnr.Item.MacAddress
            pCordlessSysInfo.WirelessModule32bitAddress = pMbHnr.Item._32BitAddress
            pCordlessSysInfo.ToolSoftVer1 = pMbHnr.Item.ToolSoftVersion1.Trim(Chr(0))
            pCordlessSysInfo.ToolSoftVer2 = pMbHnr.Item.ToolSoftVersion2.Trim(Chr(0))
            ' These two versions are numbers shown as four hex digits with a dot after the second.
            ' For example, &H0102 becomes "0102" and then "01.02", and &H12 becomes "0012" and
            ' then "00.12".
            pCordlessSysInfo.ServoDriverSoftVersion = Hex(pMbHnr.Item.ServoDriverSoftVer).ToString.PadLeft(4, "0"c).Insert(2, ".")
            pCordlessSysInfo.TransBoardSoftVer = Hex(pMbHnr.Item.TransBoardSoftVer).ToString.PadLeft(4, "0"c).Insert(2, ".")
            pCordlessSysInfo.ToolWirelessMdlSoftVer = pMbHnr.Item.ToolWirelessMdlSoftVer
            ' Tool-side wireless and relay unit values exist only in relay unit mode; otherwise
            ' those fields keep their earlier contents.
            If modelFunctionLimit.ModeRelayUnit Then
                pCordlessSysInfo.ToolWirelessModuleMacAddress = pMbHnr.Item.ToolMacAddress
                pCordlessSysInfo.ToolWirelessModule32bitAddress = pMbHnr.Item.Tool32BitAddress
                pCordlessSysInfo.RelayUnitSoftVersion = pMbHnr.Item.RelaySoftVersion
                pCordlessSysInfo.RelayUnitSerialNo = pMbHnr.Item.RelayUnitSerial
                pCordlessSysInfo.RelayUnitSelect = pMbHnr.Item.RelayUnitSelect
            End If
        Else
            ' On failure, none of the fields above are changed.
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If
        Return (RetVal)
    End Function

    ''' <summary>
    ''' Reads the trace arm controller information of code address id and copies its readiness,
    ''' serial number, software version and X, Y and Z coordinate offsets. Returns 0 on success, or
    ''' -1 with the reader's message logged when the read does not return 1.
    ''' </summary>
    Private Function downloadTraceArmSysInfo(ByVal id As Integer, ByRef pTraceArmSysInfo As STR_TRACEARM_SYSINFO) As Integer
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbTraceArmSysInfo

        RetVal = 0
        ' Built on the shared connection set by download.
        pMbHnr = New Hnr2K.mbTraceArmSysInfo(Me.pMbHnr, 1)

        'read system information-----------------------------------------
        If pMbHnr.ReadTraceArmSysInfo(id) = 1 Then
            pTraceArmSysInfo.TCU_READY = pMbHnr.Item.TcuReady
            pTraceArmSysInfo.TCU_SERIAL_NUMBER = pMbHnr.Item.TcuSerNo.Trim(Chr(0))
            pTraceArmSysInfo.TCU_SOFT_VERSION = pMbHnr.Item.TcuSoftVersion.Trim(Chr(0))

            pTraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X = pMbHnr.Item.TcuCoordOffsetX
            pTraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = pMbHnr.Item.TcuCoordOffsetY
            pTraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z = pMbHnr.Item.TcuCoordOffsetZ
        Else
            ' On failure the structure keeps its earlier contents.
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If
        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRより読込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpFieldbus(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef fieldbus As MdlHNRHeader.STR_FIELDBUSIOASSIGN,
                                        ByRef para As MdlHNRHeader.STR_SYSPARA) As Integer

        ' Reads the fieldbus parameters and the input and output mapping tables of code address
        ' id. The parameters go into para. Each mapping table is rebuilt from the reader's list
        ' into packed 32-bit entries, placed at offsets that advance by the size of the entry
        ' before. Returns 0 on success or -1 when either read fails, logging to alLogMessage.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbFieldBus

        RetVal = 0
        pMbHnr = New Hnr2K.mbFieldBus(Me.pMbHnr, 1)

        'Fieldbus option modelがでない。
        If pro.ControllerType = Enum_ControllerType.Handy2000CordLess AndAlso pro.IsFieldBusAvailable = False Then
            ' A cordless controller without the fieldbus option gets Lite fieldbus defaults,
            ' nothing is read, and the result is 0.
            para.InitLiteDataFieldbus()
            Return (RetVal)
        End If

        ' ReadParam gets the controller type as well as the code address.
        If pMbHnr.ReadParam(id, pro.ControllerType) = 1 Then
            para.S_PRM_FIELD_TYPE = pMbHnr.Param.FieldType
            para.S_PRM_FIELD_BYTE_ORDER = pMbHnr.Param.FieldByteOrder
            para.S_PRM_FIELD_IN_BYTE_LENGTH = pMbHnr.Param.FieldInByteLen
            para.S_PRM_FIELD_OUT_BYTE_LENGTH = pMbHnr.Param.FieldOutByteLen

            ' The station settings of the individual networks are only taken for controller types
            ' at or above Handy2000.
            If pro.ControllerType >= Enum_ControllerType.Handy2000 Then
                para.S_PRM_DVICENET_MACID = pMbHnr.Param.DvicenetMacID
                para.S_PRM_DVICENET_BAUDRATE = pMbHnr.Param.DvicenetBaudrate
                para.S_PRM_PROFIBUS_NODE_ADDRESS = pMbHnr.Param.ProfibusNodeAddress

                para.S_PRM_CCLINK_STATION_NUMBER = pMbHnr.Param.CCLinkStationNumber
                para.S_PRM_CCLINK_BAUD_RATE = pMbHnr.Param.CCLinkBaudRate
                para.S_PRM_ETHERNETIPandPROFINET_IPADDRESS = pMbHnr.Param.EthernetIPIPAddress
            End If
        Else
            RetVal = -1
            GL_System.alLogMessage.Add(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
            ' A failed parameter read skips the mapping read and returns -1.
            GoTo cleanup
        End If

        'read fieldbus iobit map Info-----------------------------------------
        Dim tmprc As Integer        'temp return
        tmprc = pMbHnr.ReadBitMap(id)
        ' The raw read result passes through PortError, with the project name, before it is tested
        ' against 1.
        tmprc = PortError(tmprc, id, pname)

        If tmprc = 1 Then
            Dim i As Integer                                            '      来マップされる中継データバッファの格納場所を記憶する入力用のオフセット
            Dim j As Integer                                            '      来マップされる中継データバッファの格納場所を記憶する入力用のオフセット
            Dim wOB As Hnr2K.mbFieldBus.FieldbusBitMapEntity '       リンク解除された入力情報（アドレス、データタイプ、レジススタタイプ、バイト数）を格納する構造体を定義する。
            Dim wFB As Hnr2K.mbFieldBus.FieldbusBitMapEntity '       リンク解除された出力情報（アドレス、データタイプ、レジススタタイプ、バイト数）を格納する構造体を定義する。

            ' i is the slot where the next mapped input entry goes, separate from j, the position
            ' in the reader's list.
            i = 0
            ' Every slot is first filled with &H80000000, the same value written for undefined
            ' entries, so slots between and after mapped entries hold it.
            For j = 0 To FIELDBUSINBITMAPCNTMAX - 1               '      フィールドバスの変数を使ってマップされる外部入力回線のバッファの要素番号の最大値。トリックだ。
                fieldbus.FIELDBUS_INPUT_BITMAP(j) = &H80000000UI         ' The trick that is H80000000 on 32-bit binary
            Next

            For j = 0 To pMbHnr.InpMapList.Count - 1
                wOB = pMbHnr.InpMapList.Item(j)                           '      リンク解除された入力情報（アドレス、データタイプ、レジススタタイプ、バイト数）を取り出す
                ' Entries whose type is above 7 get the filler value but still advance the offset
                ' below.
                If (wOB.DataType > 7) Then                                       '　 未定義は全てFFにする
                    fieldbus.FIELDBUS_INPUT_BITMAP(i) = &H80000000UI
                Else
                    ' Packs the entry with the data type in bits 28 to 31, the register type in
                    ' bits 24 to 27, the byte count in bits 16 to 23 and the address in bits 0 to
                    ' 15. For example, type 2, register type 1, byte count 2 and address &H10 give
                    ' &H21020010. Types above 7 never reach this line, so the top nibble stays
                    ' below 8.
                    fieldbus.FIELDBUS_INPUT_BITMAP(i) = CUInt(((wOB.DataType And &HF) << 28) Or ((wOB.RegisterType And &HF) << 24) Or ((wOB.ByteNum And &HFF) << 16 Or (wOB.Address And &HFFFF)))
                End If

                ' The next slot advances by the entry's size, using only the low three bits of the
                ' type: 8 for type 1, 16 for type 2, 32 for type 3, 8 per byte (byte count masked
                ' to 7 bits) for type 4, and 1 otherwise. For example, a type 1 entry at slot 0
                ' puts the next at 8, and a type 2 entry there puts the one after it at 24.
                Select Case wOB.DataType And &H7
                    Case 1
                        i += 8
                    Case 4
                        i += 8 * (wOB.ByteNum And &H7F)
                    Case 2
                        i += 16
                    Case 3
                        i += 32
                    Case Else
                        i += 1
                End Select
            Next

            ' The output table restarts at slot 0 with its own offset and follows the same filler,
            ' packing and advance rules as the input table.
            i = 0                                                '      次にマップされる中継データバッファの格納場所を記憶する出力用のオフセット
            For j = 0 To FIELDBUSOUTBITMAPCNTMAX - 1       '      フィールドバスの変数を使ってマップされる外部出力回線のバッファの要素番号の最大値。トリックだ。
                fieldbus.FIELDBUS_OUTPUT_BITMAP(j) = &H80000000UI    ' The trick that is H80000000 on 32-bit binary
            Next

            For j = 0 To pMbHnr.OutMapList.Count - 1                       '      リンク解除された出力情報を走査する
                wFB = pMbHnr.OutMapList.Item(j)                           '      リンク解除された出力情報（アドレス、データタイプ、レジススタタイプ、バイト数）を取り出す
                If (wFB.DataType > 7) Then                                       '　Undefined mapping( not 1to 7 pf mbFields.DataType)
                    fieldbus.FIELDBUS_OUTPUT_BITMAP(i) = &H80000000UI
                Else
                    ' Same layout as the input entries: type, register type, byte count and
                    ' address from the highest bits down.
                    fieldbus.FIELDBUS_OUTPUT_BITMAP(i) = CUInt(((wFB.DataType And &HF) << 28) Or ((wFB.RegisterType And &HF) << 24) Or ((wFB.ByteNum And &HFF) << 16 Or (wFB.Address And &HFFFF)))
                End If

                Select Case wFB.DataType And &H7
                    Case 1
                        i += 8
                    Case 4
                        i += 8 * (wFB.ByteNum And &H7F)
                    Case 2
                        i += 16
                    Case 3
                        i += 32
                    Case Else
                        i += 1
                End Select
            Next
        Else
            ' A failed mapping read keeps the parameters already copied into para but returns -1.
            RetVal = -1
            GL_System.alLogMessage.Add(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

cleanup:
        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpIDInfo(ByRef pro As MdlHNRHeader.STR_PROJECT, ByRef spdl As MdlHNRHeader.STR_SPINDLE) As Integer
        ' Reads the ID (VIN) area assignment at the spindle's code address and copies ID, job,
        ' channel and multi-channel for each area into ioa. The area count and the NewId flag for
        ' the reader both come from CheckID500. The loop runs to i - 1, so it copies as many areas
        ' as i holds after that call. Returns 0 on success or -1 when the read fails.
        Dim RetVal As Integer
        Dim ioa As MdlHNRHeader.STR_IDINFO
        Dim pMbHnr As Hnr2K.mbIdAssign
        Dim id As Integer
        Dim CodeAddr As Integer
        Dim i As Integer
        Dim NewId As Boolean

        RetVal = 0
        CodeAddr = spdl.SysPara.S_PRM_CODE_ADDRESS
        ' ioa is filled from the spindle's ID information, which downloadSp reset just before the
        ' call.
        ioa = spdl.IdInfo

        'Read Job Info Download-----------------------------------------

        '最大、最小のIDエリア番号を決定する
        i = 0
        NewId = Models.ModelProcess_IDAreaAssign.CheckID500(pro, spdl, i)
        ' NewId from CheckID500 is passed to the reader along with the shared connection.
        pMbHnr = New Hnr2K.mbIdAssign(Me.pMbHnr, NewId, 1)

        id = pMbHnr.ReadIdAssign(CodeAddr)
        ' The read result passes through PortError before it is tested against 1.
        id = PortError(id, CodeAddr, pname)
        If id = 1 Then
            Dim jn As Integer                                                '   このプロジェクト用の添え字
            For jn = 0 To i - 1                                         '   IDエリア全部をさがし、
                ' Reader items are numbered from 1, so area jn comes from Item(jn + 1).
                ioa.IDInfoArea(jn).ID_AREA1_ID = pMbHnr.Item(jn + 1).Id                                          ' ポインタ
                ' Job, channel and multi-channel values pass through GetDownloadData before they
                ' are stored; the ID itself is stored as read.
                ioa.IDInfoArea(jn).ID_AREA1_JOB = GetDownloadData(pMbHnr.Item(jn + 1).Job)                       ' ポインタ
                ioa.IDInfoArea(jn).ID_AREA1_CHANNEL = GetDownloadData(pMbHnr.Item(jn + 1).Channel)                   ' ポインタ
                ioa.IDInfoArea(jn).ID_AREA1_MULTI_CHANNEL = GetDownloadData(pMbHnr.Item(jn + 1).MultiChannel)         ' ポインタ
            Next
        Else
            ' On failure, no area is copied.
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If
        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpResult(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef res As MdlHNRHeader.STR_RESULTASSIGN) As Integer
        ' Reads the basic result assignment area of code address id and rebuilds res.DataA from
        ' it. The controller's entries are mapped first, then the project's history flags clear
        ' unused items and set defined items to their default. Returns 0, -1 on a failed read, or
        ' INT_CANCEL_REQ when a cancel is pending, even after a successful read.
        Dim RetVal As Integer
        Dim bitmap As Integer()
        Dim rid As Integer
        Dim pMbHnr As Hnr2K.mbResultArea
        Dim AreaUnLimitFlag As Boolean
        Dim alloc() As Hnr2K.mbResultArea.ResultAllocEntity

        RetVal = 0
        ' The unlimited area mode needs both the inspection torque mode and isLiteMoreVer14 for
        ' this project.
        AreaUnLimitFlag = If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro, 0, "")), True, False)

        pMbHnr = New Hnr2K.mbResultArea(Me.pMbHnr, AreaUnLimitFlag, 1)

        ' The request bitmap holds two leading zeros followed by the bit position of every result
        ' assignment item, so with RESULTASSIGNCNTMAX of 20 it holds 22 values.
        ReDim bitmap(pro.RESULTASSIGNCNTMAX - 1 + 2)
        bitmap(0) = 0
        bitmap(1) = 0
        For ii As Integer = 0 To pro.RESULTASSIGNCNTMAX - 1
            bitmap(ii + 2) = GL_ResultAssign(ii).BitPos
        Next

        ' The read takes the request bitmap built above, and its result passes through PortError.
        rid = pMbHnr.ReadBlock0ResultAlloc(id, bitmap)
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            ' res is initialised for the basic area before the controller's entries are applied.
            res.Init(pro, INSPECTION_AREA_BASIC, enSelectResultAssign.None)

            alloc = pMbHnr.GetResultAllocArray

            'Make ResultAssign From ResultAlloc_for_file

            For i As Integer = 2 To alloc.Length - 1
                ' Allocation entries from index 2 on are mapped by IdNo: IdNo n sets DataA(n - 3)
                ' to n - 2, so IdNo 5 sets DataA(2) = 3. The first two entries of the array are
                ' skipped.
                res.DataA(alloc(i).IdNo - 3) = alloc(i).IdNo - 2
            Next

            ' Items from 2 on follow the history flags: an unused item is cleared, and an item
            ' with a default definition is set to its own number, i + 1, whatever the controller
            ' reported. Items 0 and 1 keep their mapped values.
            For i As Integer = 2 To pro.RESULTASSIGNCNTMAX - 1
                If pro.RESULTASSIGNINFO.HistUse(i) = False Then
                    res.DataA(i) = 0
                Else
                    If pro.RESULTASSIGNINFO.HistDef(i) = True Then res.DataA(i) = i + 1    'Make ResultAssign From Header
                End If
            Next
            ' The RA_TOOL_MODEL place is always cleared after the mapping, whatever the controller
            ' reported.
            res.DataA(RA_TOOL_MODEL) = 0
        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

        ' The cancel check runs after the read whatever its outcome and replaces the result.
        If CancelReq = 1 Then       'キャンセル
            Return (INT_CANCEL_REQ)
        End If

        Return (RetVal)
    End Function

    ''' <summary>
    ''' Reads the fastening monitor (FAS) result area in the same way as downloadSpResult, with
    ''' three differences. It starts from an all-zero DataA, falls back to the defaults for
    ''' ControlType when the first item was not reported, and filters items from 2 on by MonUse
    ''' only. Returns 0 or -1; it has no cancel check of its own, and downloadSp checks right after
    ''' the call.
    ''' </summary>
    Private Function downloadSpResult2(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef res As MdlHNRHeader.STR_RESULTASSIGN, ControlType As MdlHNRHeader.Enum_ControllerType) As Integer
        Dim RetVal As Integer
        Dim bitmap As Integer()
        Dim rid As Integer
        Dim pMbHnr As Hnr2K.mbResultArea
        Dim AreaUnLimitFlag As Boolean
        Dim alloc() As Hnr2K.mbResultArea.ResultAllocEntity

        RetVal = 0
        AreaUnLimitFlag = If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro, 0, "")), True, False)

        pMbHnr = New Hnr2K.mbResultArea(Me.pMbHnr, AreaUnLimitFlag, 1)

        ReDim bitmap(pro.RESULTASSIGNCNTMAX - 1 + 2)
        bitmap(0) = 0
        bitmap(1) = 0
        For ii As Integer = 0 To pro.RESULTASSIGNCNTMAX - 1
            bitmap(ii + 2) = GL_ResultAssign(ii).BitPos
        Next

        ' The request bitmap is built the same way as for the basic area.
        rid = pMbHnr.ReadBlock5FasResultAlloc(id, bitmap)
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            res.Init(pro, INSPECTION_AREA_FAS, enSelectResultAssign.None)

            ' Clearing every entry after Init means only reported items are nonzero until the
            ' fallback below.
            For i As Integer = 0 To res.DataA.Length - 1
                res.DataA(i) = 0
            Next

            alloc = pMbHnr.GetBlock5FasResultAllocArray

            'Make ResultAssign From ResultAlloc_for_file

            For i As Integer = 2 To alloc.Length - 1
                ' IdNo n sets DataA(n - 3) to n - 2. Only an entry with IdNo 3 sets DataA(0),
                ' which the check below relies on.
                res.DataA(alloc(i).IdNo - 3) = alloc(i).IdNo - 2
            Next

            ' If the controller reported no entry with IdNo 3, this area is taken as unset and is
            ' filled again with the defaults for this controller type. The MonUse filter and the
            ' RA_TOOL_MODEL clear below still apply to those defaults.
            If res.DataA(0) = 0 Then
                res.Init(pro, INSPECTION_AREA_FAS, ControlType, enSelectResultAssign.None)
            End If
            ' Unlike the basic area, no item is set to a default here; MonUse only clears.
            For i As Integer = 2 To pro.RESULTASSIGNCNTMAX - 1
                If pro.RESULTASSIGNINFO.MonUse(i) = False Then
                    res.DataA(i) = 0
                End If
            Next
            res.DataA(RA_TOOL_MODEL) = 0
        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

        Return (RetVal)
    End Function

    ''' <summary>
    ''' Reads the torque monitor result area with the same steps as downloadSpResult2, using the
    ''' Block5 torque allocation and filtering items from 2 on by TrqUse.
    ''' </summary>
    Private Function downloadSpResult3(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef res As MdlHNRHeader.STR_RESULTASSIGN, ControlType As MdlHNRHeader.Enum_ControllerType) As Integer
        Dim RetVal As Integer
        Dim bitmap As Integer()
        Dim rid As Integer
        Dim pMbHnr As Hnr2K.mbResultArea
        Dim AreaUnLimitFlag As Boolean
        Dim alloc() As Hnr2K.mbResultArea.ResultAllocEntity

        RetVal = 0
        AreaUnLimitFlag = If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro, 0, "")), True, False)

        pMbHnr = New Hnr2K.mbResultArea(Me.pMbHnr, AreaUnLimitFlag, 1)

        ReDim bitmap(pro.RESULTASSIGNCNTMAX - 1 + 2)
        bitmap(0) = 0
        bitmap(1) = 0
        For ii As Integer = 0 To pro.RESULTASSIGNCNTMAX - 1
            bitmap(ii + 2) = GL_ResultAssign(ii).BitPos
        Next

        rid = pMbHnr.ReadBlock5TrqResultAlloc(id, bitmap)
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            res.Init(pro, INSPECTION_AREA_TRQ, enSelectResultAssign.None)

            ' All entries start at 0, so only reported items are nonzero.
            For i As Integer = 0 To res.DataA.Length - 1
                res.DataA(i) = 0
            Next

            alloc = pMbHnr.GetBlock5TrqResultAllocArray

            'Make ResultAssign From ResultAlloc_for_file

            For i As Integer = 2 To alloc.Length - 1
                res.DataA(alloc(i).IdNo - 3) = alloc(i).IdNo - 2
            Next

            ' With no entry of IdNo 3 reported, DataA(0) is still 0, and the area is filled again
            ' with the defaults for ControlType before filtering.
            If res.DataA(0) = 0 Then
                res.Init(pro, INSPECTION_AREA_TRQ, ControlType, enSelectResultAssign.None)
            End If

            ' Only TrqUse decides which items from 2 on survive; items 0 and 1 are kept.
            For i As Integer = 2 To pro.RESULTASSIGNCNTMAX - 1
                If pro.RESULTASSIGNINFO.TrqUse(i) = False Then
                    res.DataA(i) = 0
                End If
            Next
            res.DataA(RA_TOOL_MODEL) = 0
        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

        Return (RetVal)
    End Function

    ''' <summary>
    ''' Reads the trace history result area with the same steps as downloadSpResult2, using the
    ''' Block5 trace history allocation and filtering items from 2 on by THUse.
    ''' </summary>
    Private Function downloadSpResult4(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef res As MdlHNRHeader.STR_RESULTASSIGN, ControlType As MdlHNRHeader.Enum_ControllerType) As Integer
        Dim RetVal As Integer
        Dim bitmap As Integer()
        Dim rid As Integer
        Dim pMbHnr As Hnr2K.mbResultArea
        Dim AreaUnLimitFlag As Boolean
        Dim alloc() As Hnr2K.mbResultArea.ResultAllocEntity

        RetVal = 0
        AreaUnLimitFlag = If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro, 0, "")), True, False)

        pMbHnr = New Hnr2K.mbResultArea(Me.pMbHnr, AreaUnLimitFlag, 1)

        ReDim bitmap(pro.RESULTASSIGNCNTMAX - 1 + 2)
        bitmap(0) = 0
        bitmap(1) = 0
        For ii As Integer = 0 To pro.RESULTASSIGNCNTMAX - 1
            bitmap(ii + 2) = GL_ResultAssign(ii).BitPos
        Next

        rid = pMbHnr.ReadBlock5TrcHistoryAlloc(id, bitmap)
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            res.Init(pro, INSPECTION_AREA_TRACE_MEMORY, enSelectResultAssign.None)

            For i As Integer = 0 To res.DataA.Length - 1
                res.DataA(i) = 0
            Next

            alloc = pMbHnr.GetBlock5TrcHistoryAllocArray

            'Make ResultAssign From ResultAlloc_for_file

            For i As Integer = 2 To alloc.Length - 1
                res.DataA(alloc(i).IdNo - 3) = alloc(i).IdNo - 2
            Next

            ' Same fallback: when IdNo 3 was not reported, the trace memory defaults for
            ' ControlType are used.
            If res.DataA(0) = 0 Then
                res.Init(pro, INSPECTION_AREA_TRACE_MEMORY, ControlType, enSelectResultAssign.None)
            End If

            For i As Integer = 2 To pro.RESULTASSIGNCNTMAX - 1
                If pro.RESULTASSIGNINFO.THUse(i) = False Then
                    res.DataA(i) = 0
                End If
            Next
            ' RA_TOOL_MODEL is cleared last in every result area, including the defaults.
            res.DataA(RA_TOOL_MODEL) = 0
        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpIO(ByVal id As Integer, ByRef ioa As MdlHNRHeader.STR_IOASSIGN) As Integer
        ' Reads the IO assignment of code address id in two passes. First every table is copied as
        ' reported: controller IO, external inputs, two relay outputs, remote IO, TCU IO, TCU
        ' switches and LEDs. Then each entry is converted in place by IOAssignCtrlToIO, with
        ' CTR_INPUT0 for inputs and switches and CTR_OUTPUT0 for outputs, relays and LEDs. Returns
        ' 0, -1 on a failed read, or INT_CANCEL_REQ when a cancel is pending.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbIoAssign
        Dim ii As Integer
        Dim rid As Integer

        Dim tmpData1 As Integer     'temp data(CntIn0)
        Dim tmpData2 As Integer     'temp data(CntOut0)
        Dim tmpData3 As Integer     'temp data(ExIn0)
        Dim tmpData4 As Integer     'temp data(CntRm0)
        Dim tmpData5 As Integer     'temp data(CntRm1)
        Dim tmpData6 As Integer     'temp data(CntRm2)

        RetVal = 0

        pMbHnr = New Hnr2K.mbIoAssign(Me.pMbHnr, 1)
        ' The read result passes through PortError before it is tested against 1.
        rid = pMbHnr.ReadIoAssign(id)
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            '--- 装置 Control I/O 割り付け情報 ------------------------
            For ii = 0 To CNTIOINCNTMAX - 1
                ' Each table is copied index for index up to its own count constant.
                ioa.IO_ALLOCATION_CNTIN01(ii) = pMbHnr.Item.CntIn(ii)
            Next
            For ii = 0 To CNTIOOUTCNTMAX - 1
                ioa.IO_ALLOCATION_CNTOUT01(ii) = pMbHnr.Item.CntOut(ii)
            Next
            For ii = 0 To EXIOINCNTMAX - 1
                ioa.IO_ALLOCATION_EXIN01(ii) = pMbHnr.Item.ExIn(ii)
            Next
            ' Only the two relay entries come from named fields rather than from arrays.
            ioa.IO_ALLOCATION_RY01(0) = pMbHnr.Item.RY01
            ioa.IO_ALLOCATION_RY01(1) = pMbHnr.Item.RY02

            '--- リモートＩＯボード Control I/O 割り付け情報 ---------
            For ii = 0 To RMIOINCNTMAX - 1
                ioa.IO_ALLOCATION_RMIN01(ii) = pMbHnr.Item.RmIn(ii)
            Next
            For ii = 0 To RMIOOUTCNTMAX - 1
                ioa.IO_ALLOCATION_RMOUT01(ii) = pMbHnr.Item.RmOut(ii)
            Next

            '--- TCU３ Control I/O 割り付け情報 -----------------------
            For ii = 0 To TCUIOINCNTMAX - 1
                ioa.IO_ALLOCATION_TCU_IN01(ii) = pMbHnr.Item.TcuIn(ii)
            Next
            For ii = 0 To TCUIOOUTCNTMAX - 1
                ioa.IO_ALLOCATION_TCU_OUT01(ii) = pMbHnr.Item.TcuOut(ii)
            Next
            For ii = 0 To TCUEXIOINCNTMAX - 1
                ioa.IO_ALLOCATION_TCU_EXIN01(ii) = pMbHnr.Item.TcuExIn(ii)
            Next
            For ii = 0 To TCUEXIOOUTCNTMAX - 1
                ioa.IO_ALLOCATION_TCU_EXOUT01(ii) = pMbHnr.Item.TcuExOut(ii)
            Next
            '--- TCU   SW LED -----------------------
            For ii = 0 To TCUSWCNTMAX - 1
                ioa.IO_ALLOCATION_TCU_SW1(ii) = pMbHnr.Item.TcuSw(ii)
            Next
            For ii = 0 To TCULEDCNTMAX - 1
                ioa.IO_ALLOCATION_TCU_LED1(ii) = pMbHnr.Item.TcuLed(ii)
            Next

            'ならべかえるとき

            '入力修正　論理から物理に

            tmpData1 = 0
            ' The temporaries only hold the value being converted; their numbers do not tie them
            ' to one table.
            tmpData2 = 0
            tmpData3 = 0
            tmpData4 = 0
            tmpData5 = 0
            tmpData6 = 0

            'CntIn0
            For ii = 0 To CNTIOINCNTMAX - 1
                ' Each entry is replaced by its converted value, so the conversion must run only
                ' once per read.
                tmpData1 = ioa.IO_ALLOCATION_CNTIN01(ii)
                ioa.IO_ALLOCATION_CNTIN01(ii) = IOAssignCtrlToIO(tmpData1, CTR_INPUT0)
            Next
            'CntOut0
            For ii = 0 To CNTIOOUTCNTMAX - 1
                tmpData2 = ioa.IO_ALLOCATION_CNTOUT01(ii)
                ioa.IO_ALLOCATION_CNTOUT01(ii) = IOAssignCtrlToIO(tmpData2, CTR_OUTPUT0)
            Next
            'ExIn0
            For ii = 0 To EXIOINCNTMAX - 1
                tmpData3 = ioa.IO_ALLOCATION_EXIN01(ii)
                ioa.IO_ALLOCATION_EXIN01(ii) = IOAssignCtrlToIO(tmpData3, CTR_INPUT0)
            Next

            'ryout 3out

            For ii = 0 To EXIOOUTCNTMAX - 1
                ' Relay entries are converted as outputs for indices 0 to EXIOOUTCNTMAX - 1.
                ioa.IO_ALLOCATION_RY01(ii) = IOAssignCtrlToIO(ioa.IO_ALLOCATION_RY01(ii), CTR_OUTPUT0)
            Next

            'リモートＩＯボード(現在は、入力のみ）
            'RMIn
            For ii = 0 To RMIOINCNTMAX - 1
                ' Remote inputs are converted as inputs, remote outputs as outputs.
                tmpData4 = ioa.IO_ALLOCATION_RMIN01(ii)
                ioa.IO_ALLOCATION_RMIN01(ii) = IOAssignCtrlToIO(tmpData4, CTR_INPUT0)
            Next
            'RMOut
            For ii = 0 To RMIOOUTCNTMAX - 1
                tmpData5 = ioa.IO_ALLOCATION_RMOUT01(ii)
                ioa.IO_ALLOCATION_RMOUT01(ii) = IOAssignCtrlToIO(tmpData5, CTR_OUTPUT0)
            Next

            'tcu
            'TcuIn
            For ii = 0 To TCUIOINCNTMAX - 1
                ' TCU IO follows the same rule: inputs and external inputs with CTR_INPUT0,
                ' outputs and external outputs with CTR_OUTPUT0.
                tmpData1 = ioa.IO_ALLOCATION_TCU_IN01(ii)
                ioa.IO_ALLOCATION_TCU_IN01(ii) = IOAssignCtrlToIO(tmpData1, CTR_INPUT0)
            Next
            'TcuOut
            For ii = 0 To TCUIOOUTCNTMAX - 1
                tmpData2 = ioa.IO_ALLOCATION_TCU_OUT01(ii)
                ioa.IO_ALLOCATION_TCU_OUT01(ii) = IOAssignCtrlToIO(tmpData2, CTR_OUTPUT0)
            Next
            'TcuExIn
            For ii = 0 To TCUEXIOINCNTMAX - 1
                tmpData3 = ioa.IO_ALLOCATION_TCU_EXIN01(ii)
                ioa.IO_ALLOCATION_TCU_EXIN01(ii) = IOAssignCtrlToIO(tmpData3, CTR_INPUT0)
            Next
            'TcuExOut
            For ii = 0 To TCUEXIOOUTCNTMAX - 1
                tmpData4 = ioa.IO_ALLOCATION_TCU_EXOUT01(ii)
                ioa.IO_ALLOCATION_TCU_EXOUT01(ii) = IOAssignCtrlToIO(tmpData4, CTR_OUTPUT0)
            Next

            'to LED switch
            'TcuSw
            For ii = 0 To TCUSWCNTMAX - 1
                ' TCU switches are treated as inputs and TCU LEDs as outputs.
                tmpData5 = ioa.IO_ALLOCATION_TCU_SW1(ii)
                ioa.IO_ALLOCATION_TCU_SW1(ii) = IOAssignCtrlToIO(tmpData5, CTR_INPUT0)
            Next
            'TcuLed
            For ii = 0 To TCULEDCNTMAX - 1
                tmpData6 = ioa.IO_ALLOCATION_TCU_LED1(ii)
                ioa.IO_ALLOCATION_TCU_LED1(ii) = IOAssignCtrlToIO(tmpData6, CTR_OUTPUT0)
            Next
        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

        ' A pending cancel replaces the result even after a successful read.
        If CancelReq = 1 Then       'キャンセル
            Return (INT_CANCEL_REQ)
        End If

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpJob(ByVal id As Integer, ByRef jb As MdlHNRHeader.STR_JOBPARA, ByVal use As Integer()) As Integer
        ' Reads the job parameters of every job whose flag in use is 1. The flag is looked up
        ' through the job's own number, so a job numbered 5 is checked at use(4). Each job read
        ' fills the job settings and its 30 steps, and the first failed read ends the loop with
        ' -1. A pending cancel returns INT_CANCEL_REQ after any job.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbJobParam
        Dim job As Integer
        Dim jn As Integer
        Dim rid As Integer

        RetVal = 0

        ' One reader serves all jobs on the shared connection.
        pMbHnr = New Hnr2K.mbJobParam(Me.pMbHnr, 1)

        ' Runs over CHCNTMAX job positions.
        For job = 0 To CHCNTMAX - 1
            'Read Job Param
            If use(jb.Job(job).No - 1) = 1 Then

                ' The job is requested by position + 1, while the flag is chosen by the job's No
                ' field.
                rid = pMbHnr.ReadJobParam(id, job + 1)
                ' PortError is applied to each job read before it is tested against 1.
                rid = PortError(rid, id, pname)
                If rid = 1 Then
                    jb.Job(job).JOB01_JOB_NAME = pMbHnr.Item.JobName
                    jb.Job(job).JOB01_START_WAIT_TIME = pMbHnr.Item.StartWaitTime
                    jb.Job(job).JOB01_JOB_END_TIME = pMbHnr.Item.JobEndTime
                    jb.Job(job).JOB01_COUNT_METHOD = pMbHnr.Item.CountMethod
                    jb.Job(job).JOB01_LINE_CONTROL_SELECT = pMbHnr.Item.LineControlSel
                    jb.Job(job).JOB01_REPEAT_JOB = pMbHnr.Item.RepeatJob
                    jb.Job(job).JOB01_TOOL_LOOSING = pMbHnr.Item.ToolLoosing
                    jb.Job(job).JOB01_STEP_CONTINUE = pMbHnr.Item.StepContinue
                    jb.Job(job).JOB01_TOOL_LOCKED = pMbHnr.Item.ToolLocked


                    ' Steps are 1-based in the reader, so step jn comes from JobStep(jn + 1), for
                    ' 30 steps.
                    For jn = 0 To 29
                        jb.Job(job).JobStep(jn).JOB01_STEP01_CH = pMbHnr.Item.JobStep(jn + 1).Channel() 'モードバスは　1originであることに注意
                        jb.Job(job).JobStep(jn).JOB01_STEP01_BATCH_SIZE = pMbHnr.Item.JobStep(jn + 1).BatchSize()
                    Next

                Else
                    ' The failing job's position is not reported; only the reader's message is
                    ' logged.
                    RetVal = -1
                    MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
                    Exit For
                End If
            End If

            ' The cancel check runs after every job position, read or not.
            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        Next job

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpTraceJob(ByRef spdl As MdlHNRHeader.STR_SPINDLE, ByVal use As Integer()) As Integer
        ' Reads trace job parameters the same way as downloadSpJob, for jobs whose trace flag is
        ' 1, addressed by the spindle's own code address. Each job fills its settings, end
        ' position and position monitor, and 63 steps with channel, two tolerances and X, Y and Z
        ' positions.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbTraceJobParam
        Dim job As Integer
        Dim jn As Integer
        Dim rid As Integer

        RetVal = 0

        pMbHnr = New Hnr2K.mbTraceJobParam(Me.pMbHnr, 1)

        ' The flag for each position is looked up through the trace job's No field.
        For job = 0 To CHCNTMAX - 1
            'Read Job Param
            If use(spdl.TraceJobPara.Job(job).No - 1) = 1 Then
                MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " :   Read Traace Job=" & spdl.TraceJobPara.Job(job).No.ToString)

                ' Jobs are requested by position + 1.
                rid = pMbHnr.ReadJobParam(spdl.SysPara.S_PRM_CODE_ADDRESS, job + 1)
                rid = PortError(rid, spdl.SysPara.S_PRM_CODE_ADDRESS, pname)
                If rid = 1 Then
                    spdl.TraceJobPara.Job(job).JOB01_JOB_NAME = pMbHnr.Item.JobName
                    spdl.TraceJobPara.Job(job).JOB01_SEAQUENCE = pMbHnr.Item.Seaquence
                    spdl.TraceJobPara.Job(job).JOB01_START_WAIT_TIME = pMbHnr.Item.StartWaitTime
                    spdl.TraceJobPara.Job(job).JOB01_JOB_END_TIME = pMbHnr.Item.JobEndTime
                    spdl.TraceJobPara.Job(job).JOB01_COUNT_METHOD = pMbHnr.Item.CountMethod
                    spdl.TraceJobPara.Job(job).JOB01_LINE_CONTROL_SELECT = pMbHnr.Item.LineControlSel
                    spdl.TraceJobPara.Job(job).JOB01_REPEAT_JOB = pMbHnr.Item.RepeatJob
                    spdl.TraceJobPara.Job(job).JOB01_TOOL_LOOSING = pMbHnr.Item.ToolLoosing
                    spdl.TraceJobPara.Job(job).JOB01_TOOL_LOCKED = pMbHnr.Item.ToolLocked
                    spdl.TraceJobPara.Job(job).JOB01_END_POSITION = pMbHnr.Item.EndPosition
                    spdl.TraceJobPara.Job(job).JOB01_POSITION_MONITOR = pMbHnr.Item.PositionMonitor

                    ' Steps 0 to 62 come from reader steps 1 to 63.
                    For jn = 0 To 62
                        spdl.TraceJobPara.Job(job).JobStep(jn).JOB01_STEP01_CH = pMbHnr.Item.JobStep(jn + 1).Channel
                        spdl.TraceJobPara.Job(job).JobStep(jn).JOB01_STEP01_TOLERANCE1 = pMbHnr.Item.JobStep(jn + 1).Tolerance1
                        spdl.TraceJobPara.Job(job).JobStep(jn).JOB01_STEP01_TOLERANCE2 = pMbHnr.Item.JobStep(jn + 1).Tolerance2
                        spdl.TraceJobPara.Job(job).JobStep(jn).JOB01_STEP01_XPOS = pMbHnr.Item.JobStep(jn + 1).PosX
                        spdl.TraceJobPara.Job(job).JobStep(jn).JOB01_STEP01_YPOS = pMbHnr.Item.JobStep(jn + 1).PosY
                        spdl.TraceJobPara.Job(job).JobStep(jn).JOB01_STEP01_ZPOS = pMbHnr.Item.JobStep(jn + 1).PosZ
                    Next jn
                Else
                    ' The first failed read stops the loop.
                    RetVal = -1
                    MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
                    Exit For
                End If
            End If

            ' A pending cancel ends the loop after any job position.
            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        Next job

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpProg(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef prog As MdlHNRHeader.STR_PROGPARA, ByVal use As Integer()) As Integer
        ' Reads the program parameters of every channel whose flag in use is 1, looked up through
        ' the channel's No field, and copies the reader's values one to one into prog.CH. The
        ' first failed read ends the loop with -1, and a pending cancel returns INT_CANCEL_REQ
        ' after any channel. The inspection torque and logger prohibit fields are copied only when
        ' their conditions hold.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbProgParam
        Dim ch As Integer
        Dim ArrayOnly As Boolean
        Dim AreaUnLimitFlag As Boolean
        Dim rid As Integer

        RetVal = 0
        ' ArrayOnly is True only during the first pass of the loop; it is cleared after that pass
        ' whether or not the first channel was read.
        ArrayOnly = True
        ' Same unlimited area condition as the result readers; it is tested again below for the
        ' inspection torque fields.
        AreaUnLimitFlag = If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro, 0, "")), True, False)

        pMbHnr = New Hnr2K.mbProgParam(Me.pMbHnr, AreaUnLimitFlag, 1)

        For ch = 0 To CHCNTMAX - 1
            ' The flag comes from the channel's No field, so a channel numbered 7 is checked at
            ' use(6); the read itself asks for position ch + 1.
            If use(prog.CH(ch).No - 1) = 1 Then
                MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " :   Read CH=" & prog.CH(ch).No.ToString)

                rid = pMbHnr.ReadProgParam(id, ch + 1, ArrayOnly) 'プロジェクトのArrayを使い、パラメータをすべて読み込まない
                ' PortError is applied to each channel read before it is tested against 1.
                rid = PortError(rid, id, pname)

                If rid = 1 Then

                    ' Each field of the channel is copied from the reader item of the same
                    ' meaning.
                    prog.CH(ch).CH01_CHANNEL_NAME = pMbHnr.Item.ChannelName()
                    prog.CH(ch).CH01_00_CHANNEL_SPAN = pMbHnr.Item.ChannelSpan()
                    prog.CH(ch).CH01_01_CHANNEL_ANG_SPAN = pMbHnr.Item.ChannelAngSpan()
                    prog.CH(ch).CH01_02_FASTENING_METHOD = pMbHnr.Item.FastenMethod()
                    prog.CH(ch).CH01_03_START_TRQ = pMbHnr.Item.StartTrq()
                    prog.CH(ch).CH01_04_PULSE_START_TRQ = pMbHnr.Item.PulseStartTrq()
                    prog.CH(ch).CH01_05_SEAT_TRQ = pMbHnr.Item.SeatTrq()
                    prog.CH(ch).CH01_06_SEAT_TRQ_MAX = pMbHnr.Item.SeatTrqMax()
                    prog.CH(ch).CH01_07_ANGLE_START_TRQ = pMbHnr.Item.AngleStartTrq()
                    prog.CH(ch).CH01_08_SNUG_TRQ = pMbHnr.Item.SnugTrq()
                    prog.CH(ch).CH01_09_FINAL_TRQ_MIN = pMbHnr.Item.FinalTrqMin()
                    prog.CH(ch).CH01_10_TARGET_TRQ = pMbHnr.Item.TargetTrq()
                    prog.CH(ch).CH01_11_FINAL_TRQ_MAX = pMbHnr.Item.FinalTrqMax()
                    prog.CH(ch).CH01_12_PEAK_TRQ_MIN = pMbHnr.Item.PeakTrqMin()
                    prog.CH(ch).CH01_13_PEAK_TRQ_MAX = pMbHnr.Item.PeakTrqMax()
                    prog.CH(ch).CH01_14_FINAL_ANGLE_MIN = pMbHnr.Item.FinalAngleMin()
                    prog.CH(ch).CH01_15_TARGET_ANGLE = pMbHnr.Item.TargetAngle()
                    prog.CH(ch).CH01_16_FINAL_ANGLE_MAX = pMbHnr.Item.FinalAngleMax()
                    prog.CH(ch).CH01_17_STEP_CONTROL = pMbHnr.Item.StepControl()
                    prog.CH(ch).CH01_18_TRQ_RAMP = pMbHnr.Item.TrqRamp()
                    prog.CH(ch).CH01_19_TR_SELECT = pMbHnr.Item.TRSelect()
                    prog.CH(ch).CH01_20_TR1_FILTER_ANGLE = pMbHnr.Item.TR1FilterAngle()
                    prog.CH(ch).CH01_21_TR2_FILTER_ANGLE = pMbHnr.Item.TR2FilterAngle()
                    prog.CH(ch).CH01_22_TR2_MONITOR_ANGLE = pMbHnr.Item.TR2MonitorAngle()
                    prog.CH(ch).CH01_23_TR1_MIN = pMbHnr.Item.TR1Min()
                    prog.CH(ch).CH01_24_TR1_MAX = pMbHnr.Item.TR1Max()
                    prog.CH(ch).CH01_25_TR2_MIN = pMbHnr.Item.TR2Min()
                    prog.CH(ch).CH01_26_TR2_MAX = pMbHnr.Item.TR2Max()
                    prog.CH(ch).CH01_27_BR_SELECT = pMbHnr.Item.BRSelect()
                    prog.CH(ch).CH01_28_BR_FILTER_ANGLE = pMbHnr.Item.BRFilterAngle()
                    prog.CH(ch).CH01_29_BR_MONITOR_ANGLE = pMbHnr.Item.BRMonitorAngle()
                    prog.CH(ch).CH01_30_BR_MIN = pMbHnr.Item.BRMin()
                    prog.CH(ch).CH01_31_BR_MAX = pMbHnr.Item.BRMax()
                    prog.CH(ch).CH01_32_SOCKET_IN_TIME = pMbHnr.Item.SocketInTime()
                    prog.CH(ch).CH01_33_PRE_SEAT_TRQ_TIME = pMbHnr.Item.PreSeatTrqTime()
                    prog.CH(ch).CH01_34_FINAL_TIME_MIN = pMbHnr.Item.FinalTimeMin()
                    prog.CH(ch).CH01_35_FINAL_TIME_MAX = pMbHnr.Item.FinalTimeMax()
                    prog.CH(ch).CH01_36_TOTAL_TIME = pMbHnr.Item.TotalTime()
                    prog.CH(ch).CH01_37_PAUSE_TIME = pMbHnr.Item.PauseTime()
                    prog.CH(ch).CH01_38_SOCKE_IN_SPEED = pMbHnr.Item.SocketInSpeed()
                    prog.CH(ch).CH01_39_FIRST_SPEED = pMbHnr.Item.FirstSpeed()
                    prog.CH(ch).CH01_40_FINAL_SPEED = pMbHnr.Item.FinalSpeed()
                    prog.CH(ch).CH01_41_HIGH_SPEED_SELECT = pMbHnr.Item.HighSpeedSel()
                    prog.CH(ch).CH01_42_HIGH_SPEED = pMbHnr.Item.HighSpeed()
                    prog.CH(ch).CH01_43_HIGH_SPEED_REV = pMbHnr.Item.HighSpeedRev()
                    prog.CH(ch).CH01_44_LOW_SPEED_SELECT = pMbHnr.Item.LowSpeedSel()
                    prog.CH(ch).CH01_45_LOW_SPEED = pMbHnr.Item.LowSpeed()
                    prog.CH(ch).CH01_46_LOW_SPEED_CHANGE_TRQ = pMbHnr.Item.LowSpeedChgTrq()
                    prog.CH(ch).CH01_47_DRIVE_MODE_SELECT = pMbHnr.Item.DriveModeSel()
                    prog.CH(ch).CH01_48_STOP_TIME = pMbHnr.Item.StopTime()
                    prog.CH(ch).CH01_49_RUN_TIME = pMbHnr.Item.RunTime()
                    prog.CH(ch).CH01_50_PULSE_LEVEL = pMbHnr.Item.PulseLevel()
                    prog.CH(ch).CH01_51_PULSE_COUNT = pMbHnr.Item.PulseCount()
                    prog.CH(ch).CH01_52_DRIVE_CONTROL_SELECT = pMbHnr.Item.DriveControlSel()
                    prog.CH(ch).CH01_53_FIRST_SLOPE = pMbHnr.Item.FirstSlope()
                    prog.CH(ch).CH01_54_DRIVE_SLOPE = pMbHnr.Item.DriveSlope()
                    prog.CH(ch).CH01_55_D_END_TRQ = pMbHnr.Item.D_EndTrq()
                    prog.CH(ch).CH01_56_D_END_TIME = pMbHnr.Item.D_EndTime()
                    prog.CH(ch).CH01_57_MICRO_PULSE_SELECT = pMbHnr.Item.MicroPulseSel()
                    prog.CH(ch).CH01_58_MICRO_PULSE_LEVEL = pMbHnr.Item.MicroPulseLevel()
                    prog.CH(ch).CH01_59_MICRO_PULSE_CHG_TRQ = pMbHnr.Item.MicroPulseChgTrq()
                    prog.CH(ch).CH01_60_MICRO_PULSE_SLOPE = pMbHnr.Item.MicroPulseSlope()
                    prog.CH(ch).CH01_61_RVS_PULSE_SELECT = pMbHnr.Item.RvsPulseSel()
                    prog.CH(ch).CH01_62_RVS_PULSE_OFF_TIME = pMbHnr.Item.RvsPulseOffTime()
                    prog.CH(ch).CH01_63_RVS_PULSE_ON_TIME = pMbHnr.Item.RvsPulseOnTime()
                    prog.CH(ch).CH01_64_RVS_PULSE_LEVEL = pMbHnr.Item.RvsPulseLevel()
                    prog.CH(ch).CH01_65_CURRENT_LIMIT = pMbHnr.Item.CurrentLimit()
                    prog.CH(ch).CH01_66_S_MON_SELECT = pMbHnr.Item.S_MonSel()
                    prog.CH(ch).CH01_67_S_MON_START_REV = pMbHnr.Item.S_MonStartRev()
                    prog.CH(ch).CH01_68_S_MON_MONITOR_REV = pMbHnr.Item.S_MonMonitorRev()
                    prog.CH(ch).CH01_69_MONITOR_TRQ_MIN = pMbHnr.Item.MonitorTrqMin()
                    prog.CH(ch).CH01_70_MONITOR_TRQ_MAX = pMbHnr.Item.MonitorTrqMax()
                    prog.CH(ch).CH01_71_S_CUR_MON_SELECT = pMbHnr.Item.S_CurMonSel()
                    prog.CH(ch).CH01_72_S_CUR_MON_START_REV = pMbHnr.Item.S_CurMonStartRev()
                    prog.CH(ch).CH01_73_S_CUR_MON_REV = pMbHnr.Item.S_CurMonRev()
                    prog.CH(ch).CH01_74_S_CUR_MON_MIN = pMbHnr.Item.S_CurMonMin()
                    prog.CH(ch).CH01_75_S_CUR_MON_MAX = pMbHnr.Item.S_CurMonMax()
                    prog.CH(ch).CH01_76_F_CUR_MON_SELECT = pMbHnr.Item.F_CurMonSel()
                    prog.CH(ch).CH01_77_F_CUR_MON_MIN = pMbHnr.Item.F_CurMonMin()
                    prog.CH(ch).CH01_78_F_CUR_MON_MAX = pMbHnr.Item.F_CurMonMax()
                    prog.CH(ch).CH01_133_UNDER_TARGET_TORQUE = pMbHnr.Item.UnderTargetTorque()
                    prog.CH(ch).CH01_134_RELEASE_START_TRIGGER = pMbHnr.Item.ReleaseStartTrigger()
                    prog.CH(ch).CH01_79_COUNTER_TYPE = pMbHnr.Item.CountMethodB()
                    prog.CH(ch).CH01_80_COUNTER_NUMBER = pMbHnr.Item.CounterNumber()
                    prog.CH(ch).CH01_81_COUNTER_METHOD = pMbHnr.Item.CounterMethodA()
                    prog.CH(ch).CH01_82_DIRECTION = pMbHnr.Item.Direction()
                    prog.CH(ch).CH01_83_TREND_MONITOR = pMbHnr.Item.TrendMonitor()
                    prog.CH(ch).CH01_84_SAMPLE_SIZE = pMbHnr.Item.SampleSize()
                    prog.CH(ch).CH01_85_X_TRQ_MIN = pMbHnr.Item.X_TrqMin()
                    prog.CH(ch).CH01_86_X_TRQ_MAX = pMbHnr.Item.X_TrqMax()
                    prog.CH(ch).CH01_87_X_ANG_MIN = pMbHnr.Item.X_AngMin()
                    prog.CH(ch).CH01_88_X_ANG_MAX = pMbHnr.Item.X_AngMax()
                    prog.CH(ch).CH01_89_R_TRQ_MIN = pMbHnr.Item.R_TrqMin()
                    prog.CH(ch).CH01_90_R_TRQ_MAX = pMbHnr.Item.R_TrqMax()
                    prog.CH(ch).CH01_91_R_ANG_MIN = pMbHnr.Item.R_AngMin()
                    prog.CH(ch).CH01_92_R_ANG_MAX = pMbHnr.Item.R_AngMax()
                    prog.CH(ch).CH01_93_DATA_OUT = pMbHnr.Item.DataOut()
                    prog.CH(ch).CH01_94_RUNDOWN_ANGLE = pMbHnr.Item.RundownAng()
                    prog.CH(ch).CH01_95_RUNDOWN_ANGLE_MIN = pMbHnr.Item.RundownAngMin()
                    prog.CH(ch).CH01_96_RUNDOWN_ANGLE_MAX = pMbHnr.Item.RundownAngMax()
                    prog.CH(ch).CH01_97_COUNT_METHOD_B = pMbHnr.Item.CounterType()
                    prog.CH(ch).CH01_98_TOOL_LOCK = pMbHnr.Item.ToolLock()
                    prog.CH(ch).CH01_99_SEAT_SPEED_CONTROL_POINT = pMbHnr.Item.SeatSpeedControlPoint()
                    prog.CH(ch).CH01_100_SEAT_TRQ_MIN = pMbHnr.Item.SeatTrqMin()
                    prog.CH(ch).CH01_101_ANG_START_TRQ_MIN = pMbHnr.Item.AngStartTrqMin()
                    prog.CH(ch).CH01_102_ANG_START_TRQ_MAX = pMbHnr.Item.AngStartTrqMax()
                    prog.CH(ch).CH01_103_IDOLE_TIME = pMbHnr.Item.IdleTime()
                    prog.CH(ch).CH01_104_SELF_TAP_SELECT = pMbHnr.Item.SelfTapSelect()
                    prog.CH(ch).CH01_105_SELF_TAP_INTERVAL = pMbHnr.Item.SelfTapInterval()
                    prog.CH(ch).CH01_106_SELF_TAP_NUM = pMbHnr.Item.SelfTapNum()
                    prog.CH(ch).CH01_107_SELF_TAP_MIN = pMbHnr.Item.SelfTapMin()
                    prog.CH(ch).CH01_108_SELF_TAP_MAX = pMbHnr.Item.SelfTapMax()
                    prog.CH(ch).CH01_109_COMPENSATE_SELECT = pMbHnr.Item.CompensateSelect()
                    prog.CH(ch).CH01_110_COMPENSATE_POINT = pMbHnr.Item.CompensatePoint()
                    prog.CH(ch).CH01_111_R_ANG_PULSE_START_TORQUE = pMbHnr.Item.R_AngPlsStartTrq()
                    prog.CH(ch).CH01_112_R_ANG_ANGLE_START_TORQUE = pMbHnr.Item.R_AngAngleTrq()
                    prog.CH(ch).CH01_113_R_ANG_FINAL_MIN_TRQUE = pMbHnr.Item.R_AngFinalMinTrq()
                    prog.CH(ch).CH01_114_R_ANG_FINAL_MAX_TORQUE = pMbHnr.Item.R_AngFinalMaxTrq()
                    prog.CH(ch).CH01_115_R_ANG_PEAK_MIN_TORQUE = pMbHnr.Item.R_AngPeakMinTrq()
                    prog.CH(ch).CH01_116_R_ANG_PEAK_MAX_TORQUE = pMbHnr.Item.R_AngPeakMaxTrq()
                    prog.CH(ch).CH01_117_R_ANG_FINAL_MIN_ANGLE = pMbHnr.Item.R_AngFinalMinAngle()
                    prog.CH(ch).CH01_118_R_ANG_TARGET_ANGLE = pMbHnr.Item.R_AngTargetAngle()
                    prog.CH(ch).CH01_119_R_ANG_FINAL_MAX_ANGLE = pMbHnr.Item.R_AngFinalMaxAngle()
                    prog.CH(ch).CH01_120_R_ANG_SPEED = pMbHnr.Item.R_AngSpeed()
                    prog.CH(ch).CH01_121_R_ANG_SLOPE = pMbHnr.Item.R_AngSlope()
                    prog.CH(ch).CH01_122_F_MON_SEL = pMbHnr.Item.F_MonSel()
                    prog.CH(ch).CH01_123_F_MON_START_MIN_TORQUE = pMbHnr.Item.F_MonStartMinTrq()
                    prog.CH(ch).CH01_124_F_MON_START_MAX_TORQUE = pMbHnr.Item.F_MonStartMaxTrq()
                    prog.CH(ch).CH01_125_F_MON_END_MIN_TORQUE = pMbHnr.Item.F_MonEndMinTrq()
                    prog.CH(ch).CH01_126_F_MON_END_MAX_TORQUE = pMbHnr.Item.F_MonEndMaxTrq()
                    prog.CH(ch).CH01_127_F_MON_START_ANGLE = pMbHnr.Item.F_MonStartAngle()
                    prog.CH(ch).CH01_128_F_MON_END_ANGLE = pMbHnr.Item.F_MonEndAngle()
                    prog.CH(ch).CH01_129_STAT_SELECT = pMbHnr.Item.StatSelect()
                    prog.CH(ch).CH01_130_STAT_SUBGROUP_SIZE = pMbHnr.Item.StatSubGroupSize()
                    prog.CH(ch).CH01_131_SEAT_SPEED_CONTROL_SLOPE = pMbHnr.Item.SeatSpeedControlSlope()
                    prog.CH(ch).CH01_132_END_PULSE_LEVEL = pMbHnr.Item.EndPulseLevel()
                    ' Logger prohibit data is copied only when download found the controller
                    ' supports it; otherwise the field keeps its earlier value.
                    If bDownloadLoggerProhibit Then
                        prog.CH(ch).CH01_138_LOGGER_PROHIBIT_DATA_OUT = pMbHnr.Item.LoggerProhibitDataOut()
                    End If

                    ' The inspection torque targets exist only under the same condition that chose
                    ' the unlimited area mode.
                    If (_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro, 0, "")) Then
                        prog.CH(ch).P14_2_TARGET_TR = pMbHnr.Item.TargetTR()
                        prog.CH(ch).P14_3_TARGET_TR2 = pMbHnr.Item.TargetTR2()
                        prog.CH(ch).P14_4_TARGET_TR_FILTER_ANG = pMbHnr.Item.TargetTRFilterAng()
                    End If

                    ' The easy pulse settings are copied for every channel read.
                    prog.CH(ch).CH38_EASY_PULSE_MODE = pMbHnr.Item.EasyPulseMode()
                    prog.CH(ch).CH38_EASY_PULSE_SOCKET_LENGTH = pMbHnr.Item.EasyPulseSocketLength()
                    prog.CH(ch).CH38_EASY_PULSE_JOINT = pMbHnr.Item.EasyPulseJoint()
                    prog.CH(ch).CH38_EASY_PULSE_OUTPUT_ADJUST = pMbHnr.Item.EasyPulseOutputAdjust()


                Else
                    ' The reader's message is logged before the loop stops.
                    MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
                    RetVal = -1
                    Exit For
                End If
            End If

            ' Cleared after every pass, so only the first pass can read with ArrayOnly set.
            ArrayOnly = False

            ' The cancel check runs after every channel position, read or not.
            If CancelReq = 1 Then       'キャンセル
                Return (INT_CANCEL_REQ)
            End If
        Next ch

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpMultiCh(ByVal id As Integer, ByRef MuCh() As MdlHNRHeader.STR_MUCHPARA, ByRef use As Integer()) As Integer
        ' Reads the multi-channel parameters of each channel whose flag is not DEF_USE_FALSE, and
        ' copies them only when the reader reports multi-channel value 0. For such channels the
        ' flag in use is set to 1, and MuCh gets iChannel 1 and eight stages, each stage channel
        ' raised by 1 for the check list display. Returns 0, -1 on the first failed read, or
        ' INT_CANCEL_REQ when a cancel is pending after a read.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbMultiCh
        Dim ch As Integer
        Dim fn As Integer
        Dim rid As Integer

        RetVal = 0

        pMbHnr = New Hnr2K.mbMultiCh(Me.pMbHnr, 1)

        ' Runs over CHCNTMAX channel positions.
        For ch = 0 To CHCNTMAX - 1
            ' Here the flag is indexed by the loop position, not by a No field.
            If use(ch) <> DEF_USE_FALSE Then
                rid = pMbHnr.ReadMultiChParam(id, ch + 1)
                rid = PortError(rid, id, pname)

                If rid = 1 Then
                    ' Channels reporting any other multi-channel value are left untouched, but the
                    ' read still counts as success.
                    If pMbHnr.Item.MultiChannel = 0 Then
                        MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " :   Read CH=" & (ch + 1).ToString)

                        ' use is the caller's array, masChUse in downloadSp, so the change is
                        ' visible there.
                        use(ch) = 1
                        ' MultiChannel is 0 here, so iChannel is always 1 for the channels stored.
                        MuCh(ch).iChannel = pMbHnr.Item.MultiChannel + 1 'チェックリストで表示するため１を
                        For fn = 0 To 7
                            ' Stage n is filled from reader stage n + 1. The stage channel passes
                            ' through GetDownloadData and is raised by 1, so a read value of 0 is
                            ' stored as 1.
                            MuCh(ch).iStageCh(fn) = GetDownloadData(pMbHnr.Item.StageList(fn + 1)) + 1 'チェックリストで表示するため１を
                            MuCh(ch).iStageTrq(fn) = pMbHnr.Item.TrqCurveStage1(fn + 1)
                        Next fn

                        MuCh(ch).iBatCount = pMbHnr.Item.BatCount
                        MuCh(ch).iBatCountMethod = pMbHnr.Item.CounterType
                        MuCh(ch).iBatSize = pMbHnr.Item.BatSize
                        MuCh(ch).iToolLock = pMbHnr.Item.ToolLock
                        MuCh(ch).iStageStop = pMbHnr.Item.StopBwtweenStages

                        'Result Limited
                        MuCh(ch).iResult(0) = pMbHnr.Item.ResultTrq
                        ' The nine result limit flags are stored in a fixed order of slots 0 to 8.
                        MuCh(ch).iResult(1) = pMbHnr.Item.ResultAng
                        MuCh(ch).iResult(2) = pMbHnr.Item.ResultRundown
                        MuCh(ch).iResult(3) = pMbHnr.Item.ResultSelfTap
                        MuCh(ch).iResult(4) = pMbHnr.Item.ResultS_Mon
                        MuCh(ch).iResult(5) = pMbHnr.Item.ResultF_Mon
                        MuCh(ch).iResult(6) = pMbHnr.Item.ResultS_CurMon
                        MuCh(ch).iResult(7) = pMbHnr.Item.ResultF_CurMon
                        MuCh(ch).iResult(8) = pMbHnr.Item.ResultStat
                        MuCh(ch).iDataOut = pMbHnr.Item.DataOut
                        ' Copied only when the controller supports logger prohibit data, as
                        ' decided in download.
                        If bDownloadLoggerProhibit Then
                            MuCh(ch).iLoggerProhibitDataOut = pMbHnr.Item.LoggerProhibitDataOut
                        End If

                    End If
                Else
                    RetVal = -1
                    MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
                    Exit For
                End If
                ' The cancel check runs only after channels that were read.
                If CancelReq = 1 Then       'キャンセル
                    Return (INT_CANCEL_REQ)
                End If
            End If

        Next ch

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpSysp(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef sysp As MdlHNRHeader.STR_SYSPARA,
                                    ByRef ToolLedAssignp As MdlHNRHeader.STR_TOOLLEDASSIGN, ByRef TraceArmSysp As MdlHNRHeader.STR_TRACEARM_SYSPARA) As Integer
        ' Reads the system parameters of code address id and distributes them into sysp, the tool
        ' LED assignment and the trace arm parameters. Cordless controllers also fill extra LED
        ' entries and battery, display and wireless settings. Returns 0, or -1 on a failed read; a
        ' pending cancel gives INT_CANCEL_REQ, which overrides both.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbSysParam
        Dim rid As Integer
        Dim acceptSocketTray As Boolean()

        RetVal = 0

        pMbHnr = New Hnr2K.mbSysParam(Me.pMbHnr, 1)
        'read system parameter-----------------------------------
        acceptSocketTray = {pro.IsSocketTrayAvailable}
        ' The socket tray availability decided in downloadSp is passed to the reader as a
        ' one-element array together with the controller type.
        rid = pMbHnr.ReadSysParam(id, pro.ControllerType, acceptSocketTray)
        ' PortError is applied before the result is tested against 1.
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            ' The code address read back replaces the value download set, and later steps in
            ' downloadSp use this value.
            sysp.S_PRM_CODE_ADDRESS = pMbHnr.Item.CodeAddr

            sysp.S_PRM_UNIT = pMbHnr.Item.Unit
            sysp.S_PRM_EX_GEAR_SELECT = pMbHnr.Item.ExGearSelect
            sysp.S_PRM_EX_GEAR_RATIO = pMbHnr.Item.ExGearRatio

            sysp.S_PRM_SYSTEM_SPAN = pMbHnr.Item.SystemSpan
            sysp.S_PRM_SPAN_SELECT = pMbHnr.Item.SpanSelect
            sysp.S_PRM_SYSTEM_ANG_SPAN = pMbHnr.Item.SystemAngSpan
            sysp.S_PRM_ANG_SPAN_SELECT = pMbHnr.Item.AngSpanSelect

            sysp.S_PRM_RVS_TRQ_LIMIT = pMbHnr.Item.RvsTrqLimit
            sysp.S_PRM_PRCAL_CHECK = pMbHnr.Item.PreCalCheck

            sysp.S_PRM_SAFETY_LEVEL = pMbHnr.Item.SafetyLevel
            sysp.S_PRM_SAFETY_TIME = pMbHnr.Item.SafetyTime
            sysp.S_PRM_CH_CONT_SELECT = pMbHnr.Item.ChContSelect
            sysp.S_PRM_ID_SELECT = pMbHnr.Item.ScanerSelect
            sysp.S_PRM_ID_POSITION = pMbHnr.Item.IdPosition
            sysp.S_PRM_ID_LOCK = pMbHnr.Item.IdLock

            sysp.S_PRM_COUNTER = pMbHnr.Item.Counter
            sysp.S_PRM_TRC_SAMPLE = pMbHnr.Item.TrcSample
            sysp.S_PRM_TRC_START_POINT = pMbHnr.Item.TrcStartPoint
            sysp.S_PRM_TRC_OVER = pMbHnr.Item.TrcOver

            sysp.S_PRM_TRQ_RAMP_GAIN = pMbHnr.Item.TrqRampGain
            sysp.S_PRM_TOOL_CYCLE_COUNT_MONITOR = pMbHnr.Item.ToolCycleMonitor
            sysp.S_PRM_START_OFF_DELAY_TIME = pMbHnr.Item.STgOffDl
            sysp.S_PRM_TOOL_LIGHT = pMbHnr.Item.ToolLight

            sysp.S_PRM_PLC_DATA_LENGTH = pMbHnr.Item.PlcDataLen
            sysp.S_PRM_PLC_STOP_BIT = pMbHnr.Item.PlcStopBit

            sysp.S_PRM_PC1_SELECT = pMbHnr.Item.Pc2Select 'PC1?PC2?
            sysp.S_PRM_PC1_BOARDRATE = pMbHnr.Item.Pc2Baudrate
            sysp.S_PRM_PC1_PARITY = pMbHnr.Item.Pc2Parity
            sysp.S_PRM_PC1_DATA_LENGTH = pMbHnr.Item.Pc2DataLen
            sysp.S_PRM_PC1_STOP_BIT = pMbHnr.Item.Pc2StopBit
            sysp.S_PRM_PC1_DATA_OUT = pMbHnr.Item.Pc2DataOut


            sysp.S_PRM_PC2_SELECT = pMbHnr.Item.Pc1Select 'PC2? PC1?
            sysp.S_PRM_PC2_BOARDRATE = pMbHnr.Item.Pc1Baudrate
            sysp.S_PRM_PC2_PARITY = pMbHnr.Item.Pc1Parity
            sysp.S_PRM_PC2_DATA_LENGTH = pMbHnr.Item.Pc1DataLen
            sysp.S_PRM_PC2_STOP_BIT = pMbHnr.Item.Pc1StopBit

            sysp.S_PRM_TCPIP_IP_ADDRESS0 = pMbHnr.Item.TcpIpAddr1
            sysp.S_PRM_TCPIP_IP_ADDRESS1 = pMbHnr.Item.TcpIpAddr2
            sysp.S_PRM_TCPIP_IP_ADDRESS2 = pMbHnr.Item.TcpIpAddr3
            sysp.S_PRM_TCPIP_IP_ADDRESS3 = pMbHnr.Item.TcpIpAddr4

            sysp.S_PRM_TCPIP_SUB_NET_MASK0 = pMbHnr.Item.TcpIpMask1
            sysp.S_PRM_TCPIP_SUB_NET_MASK1 = pMbHnr.Item.TcpIpMask2
            sysp.S_PRM_TCPIP_SUB_NET_MASK2 = pMbHnr.Item.TcpIpMask3
            sysp.S_PRM_TCPIP_SUB_NET_MASK3 = pMbHnr.Item.TcpIpMask4

            sysp.S_PRM_TCPIP_GATEWAY0 = pMbHnr.Item.TcpIpGateway1
            sysp.S_PRM_TCPIP_GATEWAY1 = pMbHnr.Item.TcpIpGateway2
            sysp.S_PRM_TCPIP_GATEWAY2 = pMbHnr.Item.TcpIpGateway3
            sysp.S_PRM_TCPIP_GATEWAY3 = pMbHnr.Item.TcpIpGateway4

            sysp.S_PRM_TCPIP_ALIVE_TIME = pMbHnr.Item.TcpIpAliveTime

            'Field Bus Type Assign
            sysp.S_PRM_FIELD_TYPE = pMbHnr.Item.FieldType
            'Field Bus Byte Order Assign
            sysp.S_PRM_FIELD_BYTE_ORDER = pMbHnr.Item.FieldByteOrder
            'Field Bus Data Length Assign
            sysp.S_PRM_FIELD_IN_BYTE_LENGTH = pMbHnr.Item.FieldInByteLen
            ' The fieldbus fields set here are replaced again by downloadSpFieldbus later in the
            ' chain.
            sysp.S_PRM_FIELD_OUT_BYTE_LENGTH = pMbHnr.Item.FieldOutByteLen

            sysp.S_PRM_STATICTICS = pMbHnr.Item.Statictics
            sysp.S_PRM_MULTISPINDLE = pMbHnr.Item.Multispindle

            'add version3 parameter
            sysp.S_PRM_JUDGE_OUT_TIME = pMbHnr.Item.JudgeOutTime
            sysp.S_PRM_BUZZER_SELECT = pMbHnr.Item.BuzzerSelect
            sysp.S_PRM_TOOL_SW_SELECT = pMbHnr.Item.ToolSwSelect

            'add version 4 parameter
            sysp.S_PRM_MLT_SYNC_TIGHTENING = pMbHnr.Item.MltSyncTightning
            sysp.S_PRM_MLT_SYNC_LOOSENING = pMbHnr.Item.MltSyncLoosening
            sysp.S_PRM_MLT_SYNC_CONTINUE = pMbHnr.Item.MltSyncContinue
            sysp.S_PRM_MLT_SYNC_TIME = pMbHnr.Item.MltSyncTime
            sysp.S_PRM_TOOL_ROTATION_SW_SELECT = pMbHnr.Item.ToolRotationSwSelect

            ' For cordless controllers the tool light value is assigned a second time.
            If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                sysp.S_PRM_TOOL_LIGHT = pMbHnr.Item.ToolLight
            End If


            ' Field Bus Type Assign
            sysp.S_PRM_DVICENET_MACID = pMbHnr.Item.DvicenetMacID
            sysp.S_PRM_DVICENET_BAUDRATE = pMbHnr.Item.DvicenetBaudrate
            sysp.S_PRM_PROFIBUS_NODE_ADDRESS = pMbHnr.Item.ProfibusNodeAddress

            sysp.S_PRM_CCLINK_STATION_NUMBER = pMbHnr.Item.CCLinkStationNumber
            sysp.S_PRM_CCLINK_BAUD_RATE = pMbHnr.Item.CCLinkBaudRate
            sysp.S_PRM_ETHERNETIPandPROFINET_IPADDRESS = pMbHnr.Item.EthernetIPIPAddress

            ' The multi-spindle update marker is cleared for the freshly read parameters.
            sysp.MultiSpdlUpd = 0

            ' The ID position is also handed to frmIDAreaAssign.
            frmIDAreaAssign.setS_PRM_ID_POSITION(sysp.S_PRM_ID_POSITION)

            ' LED assignments are converted only for file version HNR2K3 or later, or when no file
            ' version is set.
            If pro.isFileVer >= MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K3 OrElse pro.isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.NONE Then

                With pMbHnr.Item
                    MdlHNRCommon.ConvertToolLedAssignData(.ToolCWLed, ToolLedAssignp.S_PRM_TOOL_CW_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.ToolCCWLed, ToolLedAssignp.S_PRM_TOOL_CCW_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.SysErrorLed, ToolLedAssignp.S_PRM_SYS_ERROR_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.ResetLed, ToolLedAssignp.S_PRM_RESET_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.OKLed, ToolLedAssignp.S_PRM_OK_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.HighNGLed, ToolLedAssignp.S_PRM_HIGH_NG_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.LowNGLed, ToolLedAssignp.S_PRM_LOW_NG_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.JobOKLed, ToolLedAssignp.S_PRM_JOB_OK_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.JobNGLed, ToolLedAssignp.S_PRM_JOB_NG_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.NxOKLed, ToolLedAssignp.S_PRM_NX_OK_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.NxNGLed, ToolLedAssignp.S_PRM_NX_NG_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.LockLed, ToolLedAssignp.S_PRM_LOCK_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.ToolLockLed, ToolLedAssignp.S_PRM_TOOL_LOCK_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.ChInvalidLed, ToolLedAssignp.S_PRM_CH_INVALID_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.JobInvalidLed, ToolLedAssignp.S_PRM_JOB_INVALID_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.IdInvalidLed, ToolLedAssignp.S_PRM_ID_INVALID_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.TightenInvalidLed, ToolLedAssignp.S_PRM_TIGHTEN_INVALID_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.RevInvalidLed, ToolLedAssignp.S_PRM_REV_INVALID_LED, True)
                    MdlHNRCommon.ConvertToolLedAssignData(.PosInvalidLed, ToolLedAssignp.S_PRM_POS_INVALID_LED, True)
                    ' The wireless and battery LEDs are converted only for cordless controllers;
                    ' the socket tray LED follows for every type in this block.
                    If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                        MdlHNRCommon.ConvertToolLedAssignData(.WirelessNotConnectLed, ToolLedAssignp.S_PRM_WIRELESS_NOT_CONNECT_LED, True)
                        MdlHNRCommon.ConvertToolLedAssignData(.BatteryEmptyLed, ToolLedAssignp.S_PRM_BATTERY_EMPTY_LED, True)
                        MdlHNRCommon.ConvertToolLedAssignData(.SendingResultDataLed, ToolLedAssignp.S_PRM_SENDING_RESULT_DATA_LED, True)
                        MdlHNRCommon.ConvertToolLedAssignData(.BatteryAlarmLed, ToolLedAssignp.S_PRM_BATTERY_ALARM_LED, True)
                        MdlHNRCommon.ConvertToolLedAssignData(.UpdatingParamLed, ToolLedAssignp.S_PRM_UPDATING_PARAM_LED, True)
                    End If
                    MdlHNRCommon.ConvertToolLedAssignData(.SocketTrayNotReadyLed, ToolLedAssignp.S_PRM_SOCKET_TRAY_NOT_READY_LED, True)
                End With
            End If

            ' Battery, display and wireless settings are taken only for cordless controllers; for
            ' other types those fields keep their earlier values.
            If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                sysp.S_PRM_DISPLAY_OFF_TIME = pMbHnr.Item.DisplayOffTime
                sysp.S_PRM_POWER_OFF_TIME = pMbHnr.Item.PowerOffTime
                sysp.S_PRM_BATTERY_ALARM_LEVEL = pMbHnr.Item.BatteryAlarmLevel
                sysp.S_PRM_BATTERY_ERROR_LEVEL = pMbHnr.Item.BatteryErrorLevel
                sysp.S_PRM_WIRELESS_CHANNEL = pMbHnr.Item.WirelessChannel
                sysp.S_PRM_WIRELESS_TX_POWER = pMbHnr.Item.WirelessTxPower
                sysp.S_PRM_WIRELESS_COMM_ERROR_SELECT = pMbHnr.Item.WirelessCommErrSel
            End If

            'trace arm data
            TraceArmSysp.S_PRM_TABLE_SELECT = pMbHnr.Item.TableSelect
            ' The trace arm parameters are read for every controller type. S_PRM_TABLE_SELECT, set
            ' just above, decides whether downloadSp reads trace jobs and trace monitor settings.
            TraceArmSysp.S_PRM_LENGTH1 = pMbHnr.Item.Length1
            TraceArmSysp.S_PRM_LENGTH2 = pMbHnr.Item.Length2
            TraceArmSysp.S_PRM_LENGTH2_OFFSET = pMbHnr.Item.Length2Offset
            TraceArmSysp.S_PRM_ARM_TYPE = pMbHnr.Item.ArmType
            TraceArmSysp.S_PRM_X_LEAD = pMbHnr.Item.XLead
            TraceArmSysp.S_PRM_Y_LEAD = pMbHnr.Item.YLead
            TraceArmSysp.S_PRM_Z_LEAD = pMbHnr.Item.ZLead
            TraceArmSysp.S_PRM_X_PULS = pMbHnr.Item.XPuls
            TraceArmSysp.S_PRM_Y_PULS = pMbHnr.Item.YPuls
            TraceArmSysp.S_PRM_Z_PULS = pMbHnr.Item.ZPuls
        Else
            ' On failure, sysp keeps its earlier contents, including the code address.
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

        ' The cancel check runs after the read whatever its outcome.
        If CancelReq = 1 Then       'キャンセル
            RetVal = INT_CANCEL_REQ
        End If

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項): 
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadSpPFCS(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef pfcs As MdlHNRHeader.STR_PFCS_SETUP) As Integer
        ' Reads the PFCS setup of code address id into pfcs field by field. Returns 0, or -1 on a
        ' failed read; a pending cancel after the read gives INT_CANCEL_REQ.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbPFCSSetup
        Dim rid As Integer

        RetVal = 0

        pMbHnr = New Hnr2K.mbPFCSSetup(Me.pMbHnr, 1)
        'read PFCS parameter-----------------------------------
        rid = pMbHnr.ReadPFCSSetup(id)
        ' PortError is applied before the result is tested against 1.
        rid = PortError(rid, id, pname)

        If rid = 1 Then

            pfcs.PFCS_SELECT = pMbHnr.Item.PFCS_SELECT
            pfcs.EH2_PORT_NUMBER = pMbHnr.Item.EH2_PORT_NUMBER
            pfcs.MACHINE_ID_SELECT = pMbHnr.Item.MACHINE_ID_SELECT

            pfcs.DESTINATION_IP_ADDRESS1 = pMbHnr.Item.DESTINATION_IP_ADDRESS1
            pfcs.DESTINATION_IP_ADDRESS2 = pMbHnr.Item.DESTINATION_IP_ADDRESS2
            pfcs.DESTINATION_IP_ADDRESS3 = pMbHnr.Item.DESTINATION_IP_ADDRESS3
            pfcs.DESTINATION_IP_ADDRESS4 = pMbHnr.Item.DESTINATION_IP_ADDRESS4
            pfcs.DESTINATION_PORT_NUMBER = pMbHnr.Item.DESTINATION_PORT_NUMBER

            pfcs.TIMEOUT_WAITING_FOR_ACK = pMbHnr.Item.TIMEOUT_WAITING_FOR_ACK

            pfcs.TIMEOUT_RECEIVED_ACK_FROM_PFCS = pMbHnr.Item.TIMEOUT_RECEIVED_ACK_FROM_PFCS
            pfcs.TIMEOUT_TIME_TO_CONNECT = pMbHnr.Item.TIMEOUT_TIME_TO_CONNECT
            pfcs.RETRY_RECEIVED_NAK = pMbHnr.Item.RETRY_RECEIVED_NAK
            pfcs.RETRY_TIME_OUT = pMbHnr.Item.RETRY_TIME_OUT

            pfcs.AVI_BARCODE_SELECT = pMbHnr.Item.AVI_BARCODE_SELECT
            pfcs.DEVICE_SELECT = pMbHnr.Item.DEVICE_SELECT

            pfcs.PFCS_MACHINE_ID = pMbHnr.Item.PFCS_MACHIN_ID

        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

        ' A pending cancel replaces either result.
        If CancelReq = 1 Then       'キャンセル
            RetVal = INT_CANCEL_REQ
        End If

        Return (RetVal)
    End Function

    ''' <summary>
    ''' Reads the ToolsNet setup of code address id into ToolsNet. A failed read returns -1 before
    ''' any cancel check, a pending cancel after a successful read returns INT_CANCEL_REQ, and
    ''' otherwise the result is 0.
    ''' </summary>
    Private Function downloadSpToolsNet(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef ToolsNet As MdlHNRHeader.STR_TOOLS_NET_SETUP) As Integer
        Dim pMbHnr As Hnr2K.mbToolsNetSetup
        Dim rid As Integer

        pMbHnr = New Hnr2K.mbToolsNetSetup(Me.pMbHnr, 1)

        'read PC２ parameter-----------------------------------
        rid = pMbHnr.ReadToolsNetSetup(id)
        ' PortError is applied before the result is tested against 1.
        rid = PortError(rid, id, pname)

        If rid = 1 Then

            ToolsNet.ToolsNetSel = pMbHnr.Item.ToolsNetSelect
            ToolsNet.ToolsNetIpAdd1 = pMbHnr.Item.PIM_IPAddress1
            ToolsNet.ToolsNetIpAdd2 = pMbHnr.Item.PIM_IPAddress2
            ToolsNet.ToolsNetIpAdd3 = pMbHnr.Item.PIM_IPAddress3
            ToolsNet.ToolsNetIpAdd4 = pMbHnr.Item.PIM_IPAddress4
            ToolsNet.EH2PortNumber = pMbHnr.Item.EH2PortNumber
            ToolsNet.PIMPortNumber = pMbHnr.Item.PIMPortNumber
            ToolsNet.SystemType = pMbHnr.Item.SystemType
            ToolsNet.SystemNumber = pMbHnr.Item.SystemNumber
            ToolsNet.StationNumber = pMbHnr.Item.StationNumber
            ToolsNet.PIMTimout = pMbHnr.Item.PIMTimeOut
            ToolsNet.PIMAckWaitTimout = pMbHnr.Item.AckWatiTimeOut
            ToolsNet.PIMRetryTimeout = pMbHnr.Item.AckRetryCount
            ToolsNet.PIMKeepAlive = pMbHnr.Item.ToolsNetKeepAlive
        Else
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
            ' On failure ToolsNet keeps its earlier contents.
            Return (-1)
        End If

        If CancelReq = 1 Then
            Return (INT_CANCEL_REQ)
        End If

        Return (0)
    End Function

    ''' <summary>
    ''' Reads two blocks for code address id: first the information of 12 socket trays (type, serial
    ''' and software version, each trimmed), then the socket tray system parameters. A failed first
    ''' read skips the second. Either failure returns -1, a pending cancel returns INT_CANCEL_REQ,
    ''' and success returns 0.
    ''' </summary>
    Private Function downloadSpSocketTraySysParam(ByVal id As Integer, ByRef SocketTrayInfo As MdlHNRHeader.STR_SOCKET_TRAY_SYS_INFO,
                                                  ByRef SocketTray As MdlHNRHeader.STR_SOCKET_TRAY_SETUP) As Integer
        Dim pMbHnr As Hnr2K.mbSocketTraySysInfo
        Dim rid As Integer

        pMbHnr = New Hnr2K.mbSocketTraySysInfo(Me.pMbHnr, 1)

        'read Socket tray information parameter-----------------------------------
        rid = pMbHnr.ReadSocketTrayInfo(id)
        ' The information read passes through PortError before it is tested against 1.
        rid = PortError(rid, id, pname)

        If rid = 1 Then

            ' Trays 0 to 11 are copied in order.
            For i As Integer = 0 To 11
                SocketTrayInfo.SocketTrayType(i) = pMbHnr.Item.SocketTrayType(i).Trim()
                SocketTrayInfo.SocketTraySerial(i) = pMbHnr.Item.SocketTraySerial(i).Trim()
                SocketTrayInfo.SocketTraySVer(i) = pMbHnr.Item.SocketTraySoftVer(i).Trim()
            Next
        Else
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
            Return (-1)
        End If

        'read Socket tray system parameter-----------------------------------
        rid = pMbHnr.ReadSocketTraySysParam(id)
        ' The second read uses the same reader object and is checked the same way.
        rid = PortError(rid, id, pname)

        If rid = 1 Then

            SocketTray.SocketTraySel = pMbHnr.Item.SocketTraySel
            SocketTray.ModeSelect = pMbHnr.Item.ModeSelect
            SocketTray.SelectConnect = pMbHnr.Item.SelectConnect
            SocketTray.SocketNumber = pMbHnr.Item.SocketNumber
        Else
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
            Return (-1)
        End If

        ' The cancel check comes only after both reads succeeded.
        If CancelReq = 1 Then
            Return (INT_CANCEL_REQ)
        End If

        Return (0)
    End Function

    ''' <summary>
    ''' Reads the socket tray settings of code address id: 48 socket entries with name, channel and
    ''' position selection, then the per-channel socket table. Returns -1 on a failed read,
    ''' INT_CANCEL_REQ on a pending cancel, and 0 otherwise.
    ''' </summary>
    Private Function downloadSpSocketTray(ByVal id As Integer, ByRef SocketTray As MdlHNRHeader.STR_SOCKET_TRAY_SETUP) As Integer
        Dim pMbHnr As Hnr2K.mbSocketTray
        Dim rid As Integer

        pMbHnr = New Hnr2K.mbSocketTray(Me.pMbHnr, 1)

        'read Socket tray parameter-----------------------------------
        rid = pMbHnr.ReadSocketTrayParam(id)
        ' PortError is applied before the result is tested against 1.
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            ' The table holds 48 socket entries. The socket table is filled per channel, up to
            ' CHCNTMAX.
            For i As Integer = 0 To 47
                ' Entries 0 to 47 of the three socket tables are copied in step.
                SocketTray.SocketName(i) = pMbHnr.Item.SocketName(i)
                SocketTray.ChannelTable(i) = pMbHnr.Item.ChannelTable(i)
                SocketTray.SocketPosSelTable(i) = pMbHnr.Item.SocketPosSelTable(i)
            Next
            ' The channel table is filled for positions 0 to CHCNTMAX - 1.
            For i As Integer = 0 To CHCNTMAX - 1
                SocketTray.SocketTable(i) = pMbHnr.Item.SocketTable(i)
            Next
        Else
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
            Return (-1)
        End If

        If CancelReq = 1 Then
            Return (INT_CANCEL_REQ)
        End If

        Return (0)
    End Function


    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadJobBitmap(ByVal id As Integer, ByVal use As Integer()) As Integer
        ' Reads the job bitmap of code address id as text and stores its first 99 characters as
        ' flags in use. An empty string is the reader's failure signal and gives -1.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbChJobBitmap
        Dim rdata As String
        Dim i As Integer

        RetVal = 0
        pMbHnr = New Hnr2K.mbChJobBitmap(Me.pMbHnr, 1)
        ' The second argument is passed as an empty string.
        rdata = pMbHnr.ReadJobBitmap(id, "")
        If rdata <> "" Then                                                    'エラーがなければ
            For i = 0 To 98
                ' Val turns each character into its digit value, so "1" gives 1, "0" gives 0 and a
                ' non-digit gives 0. rdata needs at least 99 characters, or Substring throws.
                use(i) = Val(rdata.Substring(i, 1))
            Next
        Else
            ' On failure use keeps its earlier flags, which downloadSp still copies into
            ' masJobUse.
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to Job Bitmap read.")
        End If

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '              no               : 
    '           Output
    '              file            : File name to be preserved
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadTraceJobBitmap(ByVal id As Integer, ByVal use As Integer()) As Integer
        ' Reads the trace job bitmap of code address id the same way as the job bitmap, storing
        ' its first 99 characters as flags in use; an empty string gives -1.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbChJobBitmap
        Dim rdata As String
        Dim i As Integer

        RetVal = 0

        pMbHnr = New Hnr2K.mbChJobBitmap(Me.pMbHnr, 1)
        rdata = pMbHnr.ReadTraceJobBitmap(id, "")
        If rdata <> "" Then                                                    'エラーがなければ
            For i = 0 To 98
                ' Each character becomes 0 or its digit value through Val.
                use(i) = Val(rdata.Substring(i, 1))
            Next
        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to Trace Job Bitmap read.")
        End If

        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRよりデータの読み込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '
    '   '######################################################################################
    Private Function downloadChBitmap(ByVal id As Integer, ByVal use As Integer(), ByVal olduse As Integer()) As Integer
        ' Reads the channel bitmap of code address id and stores its first 99 characters both in
        ' use and in olduse, so OldChUse starts equal to the flags as read. An empty string gives
        ' -1.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbChJobBitmap
        Dim rdata As String
        Dim i As Integer

        RetVal = 0

        pMbHnr = New Hnr2K.mbChJobBitmap(Me.pMbHnr, 1)
        rdata = pMbHnr.ReadChBitmap(id, "")
        If rdata <> "" Then                                                    'エラーがなければ
            For i = 0 To 98
                use(i) = Val(rdata.Substring(i, 1))
                ' Both arrays get the same value for each index.
                olduse(i) = Val(rdata.Substring(i, 1))
            Next
        Else
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to CH Bitmap read.")
        End If

        Return (RetVal)
    End Function

    '################################################################################
    '   機能：  PLCラダー読込み
    '   引数：  
    '   戻値：  
    '   機能説明：
    '   備考：
    '
    '   ※ TSWAG-415 - Show Plc comment when updating on PC.
    '################################################################################
    Private Function downloadSpPlcLadderData(ByVal id As Integer, ByRef plc As MdlHNRHeader.STR_PLCLADDER_DATA) As Integer
        ' Reads the PLC ladder data of code address id in four steps, each of which must return 1
        ' after PortError: preparing the ladder area, the timer set values, the comments and the
        ' ladder image. RetValue starts at -1 and becomes 0 only when all four succeed. A failure
        ' logs the reader's message and skips the remaining reads.
        Dim RetValue As Integer = -1
        Dim pMbHnr As Hnr2K.mbPlcLadder
        Dim rid As Integer

        ' Built on the shared connection set by download.
        pMbHnr = New Hnr2K.mbPlcLadder(Me.pMbHnr, 1)
        'Prepare store data! 
        rid = pMbHnr.LoadPlcLadderArea(id)
        ' The area must be prepared before the timer values, comments and image can be read.
        rid = PortError(rid, id, pname)
        If rid = 1 Then
            'Get data.
            rid = pMbHnr.ReadPlcTimerSetVal(id)
            ' Timer set values are kept only after their own read succeeds.
            rid = PortError(rid, id, pname)
            If rid = 1 Then

                'Keep Plc Time
                plc.PlcTimerSetVal = pMbHnr.PlcTimerSetVal.Clone()

                rid = pMbHnr.ReadComment(id)
                ' Comments are read only after the timer values succeeded.
                rid = PortError(rid, id, pname)
                If rid = 1 Then
                    'Keep Plc comment
                    plc.PlcComment = pMbHnr.CommentArr.Clone()

                    'Add v37 TO v4
                    For i As Integer = 1 To plc.PlcComment.Count - 1
                        ' Walks the comment list from its second entry. When an entry with one
                        ' four-character prefix is not followed by an entry with its expected next
                        ' prefix, the matching Ver4 list is inserted in front of the following
                        ' entry. The loop end is fixed when the loop starts, so inserted entries
                        ' push the tail beyond its reach. Every entry checked needs at least four
                        ' characters for Substring.
                        If plc.PlcComment.Item(i - 1).ToString.Substring(0, 4) = "103F" And Not plc.PlcComment.Item(i).ToString.Substring(0, 4) = "11A0" Then
                            For j As Integer = 0 To Ver4TCU_IN.Length - 1
                                plc.PlcComment.Insert(i, Ver4TCU_IN(j))
                            Next
                        End If

                        ' Same insertion rule with a second prefix pair and the Ver4TCU_OUT list.
                        If plc.PlcComment.Item(i - 1).ToString.Substring(0, 4) = "003F" And Not plc.PlcComment.Item(i).ToString.Substring(0, 4) = "0400" Then
                            For j As Integer = 0 To Ver4TCU_OUT.Length - 1
                                plc.PlcComment.Insert(i, Ver4TCU_OUT(j))
                            Next
                        End If

                        ' Same insertion rule with a third prefix pair and the Ver4Tim list.
                        If plc.PlcComment.Item(i - 1).ToString.Substring(0, 4) = "1109" And Not plc.PlcComment.Item(i).ToString.Substring(0, 4) = "110A" Then
                            For j As Integer = 0 To Ver4Tim.Length - 1
                                plc.PlcComment.Insert(i, Ver4Tim(j))
                            Next
                        End If
                    Next

                    'Load PLC Ladder Image
                    rid = pMbHnr.ReadLadderImage(id)
                    ' The ladder image is the last read; only its success sets the result to 0.
                    rid = PortError(rid, id, pname)
                    If rid = 1 Then
                        'keep PLC Ladder Image
                        plc.PlcLadderImage = pMbHnr.LadderImageArr.Clone()
                        RetValue = 0
                    Else
                        MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
                    End If
                Else
                    MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
                End If
            Else
                MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
            End If
        Else
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If
        Return RetValue
    End Function

    '######################################################################################
    '   機能:   指定条件に従ってHNRより読込みを行い、PCへの保存動作を行う関数
    '           (Sub of download)
    '   引数:   Ｉｎｐｕｔ
    '               pMbHnr          : Tool base information
    '               id              : Tool No.
    '               file            : File name to be preserved
    '           Output
    '               なし            : 
    '   機能説明:
    '       HNRよりデータの読込みを行う場所
    '   備考 (注意事項):
    '
    '       HNRとPC間のデータの保存処理
    '       データがHNRになくても0を返す
    '   '######################################################################################
    Private Function downloadSpTraceFasteningMoniSetting(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal id As Integer, ByRef pTraceFasteningMoniSetting As MdlHNRHeader.STR_TRACE_FASTEN_MONI,
                                                         ToolLedAssign As MdlHNRHeader.STR_TOOLLEDASSIGN) As Integer
        ' Reads the trace fastening monitor settings of code address id: the panel display bitmap,
        ' the EOR display items, the status colors and three panels with up to 99 positions each.
        ' A set bit beyond the supported range resets the whole setting, or a single panel, to
        ' defaults. Returns 0, also after such a reset, or -1 on a failed read.
        Dim RetVal As Integer
        Dim pMbHnr As Hnr2K.mbTraceFastenMonitor
        Dim i As Integer
        Dim j As Integer
        Dim eorCnt As Integer

        Dim rid As Integer
        Dim rtn As String

        RetVal = 0

        pMbHnr = New Hnr2K.mbTraceFastenMonitor(Me.pMbHnr, 1)

        rid = pMbHnr.ReadTraceFasteningMonitorSetting(id)
        ' PortError is applied before the result is tested against 1.
        rid = PortError(rid, id, pname)

        If rid = 1 Then
            rtn = pMbHnr.Item.DisplayBitmap
            ' The first three characters set the display flag of panels 0 to 2, each panel being
            ' reset first. A "1" at any later position resets the whole setting and its colors
            ' from the LED assignment, then returns 0 without reading the rest.
            For i = 0 To rtn.Length - 1
                If i < 3 Then   ' display panel
                    pTraceFasteningMoniSetting.PanelData(i).Init()
                    If rtn.Substring(i, 1) = "1" Then
                        pTraceFasteningMoniSetting.PanelData(i).Disp = 1
                    Else
                        pTraceFasteningMoniSetting.PanelData(i).Disp = 0
                    End If
                Else
                    If rtn.Substring(i, 1) = "1" Then
                        pTraceFasteningMoniSetting.Init()
                        pTraceFasteningMoniSetting.InitColorAssign(ToolLedAssign)
                        GoTo cleanup
                    End If
                End If
            Next

            rtn = pMbHnr.Item.EorDataBitmap
            ' eorCnt is both the count of collected items and the next free slot in EorDispData.
            eorCnt = 0
            ' EorDataBitmap is read right to left: bit position p (1-based) is the character at
            ' Length - p. For example, with an 8-character string, the item with BitPos 3 is the
            ' 6th character from the left. Only items 6, 7, 9, 10 and RA_TOOL_MODEL are collected.
            ' They are stored one after another in order of bit position, and each gets its item
            ' number or 0.
            For i = 0 To rtn.Length - 1
                For j = 0 To pro.RESULTASSIGNCNTMAX - 1
                    ' Each bit position is compared with the BitPos of every result assignment
                    ' item, and j + 1 is the matching item number.
                    If i + 1 = GL_ResultAssign(j).BitPos Then
                        Select Case (j + 1)
                            Case 6, 7, 9, 10, RA_TOOL_MODEL
                                ' The character for bit position i + 1 is taken counting from the
                                ' right end of the string.
                                If rtn.Substring((rtn.Length - 1) - i, 1) = "1" Then
                                    pTraceFasteningMoniSetting.EorDispData(eorCnt) = j + 1
                                Else
                                    pTraceFasteningMoniSetting.EorDispData(eorCnt) = 0
                                End If
                                eorCnt += 1
                        End Select
                    End If
                Next j
            Next i

            '#### POINT COLOUR bitmap ####
            With pMbHnr.Item
                ' Each status color is converted into its own StatusColor slot.
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.NotFastenColor, pTraceFasteningMoniSetting.StatusColor(0), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.NextFastenColor, pTraceFasteningMoniSetting.StatusColor(1), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.FasteningColor, pTraceFasteningMoniSetting.StatusColor(2), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.LoosingColor, pTraceFasteningMoniSetting.StatusColor(3), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.SysErrorColor, pTraceFasteningMoniSetting.StatusColor(4), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.ResetColor, pTraceFasteningMoniSetting.StatusColor(5), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.OkColor, pTraceFasteningMoniSetting.StatusColor(6), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.NgColor, pTraceFasteningMoniSetting.StatusColor(7), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.JobOkColor, pTraceFasteningMoniSetting.StatusColor(9), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.JobNgColor, pTraceFasteningMoniSetting.StatusColor(10), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.nxOkColor, pTraceFasteningMoniSetting.StatusColor(11), True)
                MdlHNRCommon.ConvertTraceFasteningMoniColor(.nxNgColor, pTraceFasteningMoniSetting.StatusColor(12), True)
            End With

            For i = 0 To 2
                'Panel Setting
                pTraceFasteningMoniSetting.PanelData(i).PanelName = pMbHnr.Item.PanelSetting(i + 1).PanelName
                ' Panel i is filled from reader panel i + 1.
                pTraceFasteningMoniSetting.PanelData(i).ImagePath = pMbHnr.Item.PanelSetting(i + 1).ImagePath
                pTraceFasteningMoniSetting.PanelData(i).ImagePos.X = pMbHnr.Item.PanelSetting(i + 1).ImagePosX
                pTraceFasteningMoniSetting.PanelData(i).ImagePos.Y = pMbHnr.Item.PanelSetting(i + 1).ImagePosY
                pTraceFasteningMoniSetting.PanelData(i).ImageSize.Width = pMbHnr.Item.PanelSetting(i + 1).ImageWidth
                pTraceFasteningMoniSetting.PanelData(i).ImageSize.Height = pMbHnr.Item.PanelSetting(i + 1).ImageHeight
                pTraceFasteningMoniSetting.PanelData(i).JobJudgePos.X = pMbHnr.Item.PanelSetting(i + 1).JobJudgePosX
                pTraceFasteningMoniSetting.PanelData(i).JobJudgePos.Y = pMbHnr.Item.PanelSetting(i + 1).JobJudgePosY
                ' A job number of 255 is stored as 0.
                If pMbHnr.Item.PanelSetting(i + 1).AssignStartJobNo = 255 Then
                    pTraceFasteningMoniSetting.PanelData(i).AssignStartJobNo = 0
                Else
                    pTraceFasteningMoniSetting.PanelData(i).AssignStartJobNo = pMbHnr.Item.PanelSetting(i + 1).AssignStartJobNo
                End If
                If pMbHnr.Item.PanelSetting(i + 1).AssignEndJobNo = 255 Then
                    pTraceFasteningMoniSetting.PanelData(i).AssignEndJobNo = 0
                Else
                    pTraceFasteningMoniSetting.PanelData(i).AssignEndJobNo = pMbHnr.Item.PanelSetting(i + 1).AssignEndJobNo
                End If
                'Panel Position Assign bitmap
                rtn = pMbHnr.Item.PanelSetting(i + 1).AssignPosBitmap
                ' The first 99 characters set LayoutAssign for positions 0 to 98. A "1" further on
                ' resets this panel and stops the scan, but the position settings below are still
                ' copied into it.
                For j = 0 To rtn.Length - 1
                    If j < 99 Then
                        If rtn.Substring(j, 1) = "1" Then
                            pTraceFasteningMoniSetting.PanelData(i).PosData(j).LayoutAssign = 1
                        Else
                            pTraceFasteningMoniSetting.PanelData(i).PosData(j).LayoutAssign = 0
                        End If
                    Else
                        If rtn.Substring(j, 1) = "1" Then
                            pTraceFasteningMoniSetting.PanelData(i).Init()
                            Exit For
                        End If
                    End If
                Next j

                'Position Setting
                For j = 0 To 98
                    ' Position settings are 1-based in the reader, so position j comes from
                    ' PosSetting(j + 1).
                    pTraceFasteningMoniSetting.PanelData(i).PosData(j).PointLayoutPos.X = pMbHnr.Item.PanelSetting(i + 1).PosSetting(j + 1).PosX
                    pTraceFasteningMoniSetting.PanelData(i).PosData(j).PointLayoutPos.Y = pMbHnr.Item.PanelSetting(i + 1).PosSetting(j + 1).PosY
                    pTraceFasteningMoniSetting.PanelData(i).PosData(j).EorLayoutPos.X = pMbHnr.Item.PanelSetting(i + 1).PosSetting(j + 1).EorPosX
                    pTraceFasteningMoniSetting.PanelData(i).PosData(j).EorLayoutPos.Y = pMbHnr.Item.PanelSetting(i + 1).PosSetting(j + 1).EorPosY
                    pTraceFasteningMoniSetting.PanelData(i).PosData(j).JobNo = pMbHnr.Item.PanelSetting(i + 1).PosSetting(j + 1).AssignJobNo
                    pTraceFasteningMoniSetting.PanelData(i).PosData(j).StepNo = pMbHnr.Item.PanelSetting(i + 1).PosSetting(j + 1).AssignStepNo
                Next j
            Next i
        Else
            ' On failure the setting keeps its earlier contents.
            RetVal = -1
            MdlHNRCommon.SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & pMbHnr.LogMessage)
        End If

cleanup:
        Return (RetVal)
    End Function

    '######################################################################################
    '   機能:   選択先Disable処理関数（Control.CheckChangedイベント）
    '   引数:
    '           Ｉｎｐｕｔ
    '              TSender         : イベントソースの参照
    '              e               : イベントデータを含むEventArgsオブジェクト
    '           Output
    '              なし
    '   機能説明:
    '
    '   備考 (注意事項):
    '   '######################################################################################
    Private Sub RadioButtonLAN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonLAN.CheckedChanged, RadioButtonCom.CheckedChanged, RadioButtonUSB.CheckedChanged
        ' Shows the settings group of the chosen port type and hides and disables the others. The
        ' LAN and COM groups are moved to the same spot, (16, 40), so either one fills the same
        ' place. The USB case only enables its group, without changing its visibility or position.
        If RadioButtonLAN.Checked Then
            GroupBoxCom.Enabled = False
            GroupBoxCom.Visible = False
            GroupBoxLAN.Enabled = True
            GroupBoxLAN.Visible = True
            GroupBoxLAN.Location = New Point(16, 40)
            GroupBoxUSB.Enabled = False
            GroupBoxUSB.Visible = False
        ElseIf RadioButtonUSB.Checked Then
            GroupBoxCom.Enabled = False
            GroupBoxCom.Visible = False
            GroupBoxLAN.Enabled = False
            GroupBoxLAN.Visible = False
            GroupBoxUSB.Enabled = True
        Else
            GroupBoxCom.Enabled = True
            GroupBoxCom.Visible = True
            GroupBoxCom.Location = New Point(16, 40)
            GroupBoxLAN.Enabled = False
            GroupBoxLAN.Visible = False
            GroupBoxUSB.Enabled = False
            GroupBoxUSB.Visible = False
        End If
    End Sub

    '######################################################################################
    '   機能:   時間タイマイベント（Timer.Tickイベント）
    '   引数:
    '           Ｉｎｐｕｔ
    '               sender   : イベントソースの参照
    '              e        : イベントデータを含むEventArgsオブジェクト
    '           Output
    '              なし
    '   機能説明:
    '
    '   備考 (注意事項):
    '   '######################################################################################
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While dlWait is 1, the progress bar is shown and steps by one per tick from 0 to 10,
        ' then wraps, so a value of 10 goes back to 0 on the next tick. Otherwise it is hidden and
        ' reset to 0.
        If dlWait = 1 Then
            ProgressBar1.Visible = True
            If (ProgressBar1.Value + 1) > 10 Then
                ProgressBar1.Value = 0
            Else
                ProgressBar1.Value = ProgressBar1.Value + 1
            End If
        Else
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' During a download, only the cancel flag is set and the button is disabled until the click
    ''' handler enables it again; the running readers pick the flag up. Outside a download, the
    ''' dialog closes with Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        If OnDownLoad = 1 Then
            CancelReq = 1
            Cancel_Button.Enabled = False
        Else
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Owner-draws a serial list entry in red when a project in use has the same name as the text
    ''' before the slash; otherwise it is drawn in the item's normal foreground color.
    ''' </summary>
    Private Sub ComboBoxCom_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxCom.DrawItem
        Dim ar() As String
        Dim al As Boolean
        Dim mbLan As String
        Dim mbCName As String
        Dim j As Integer

        ' Index -1 means there is no item to draw.
        If e.Index = (-1) Then Exit Sub

        e.DrawBackground()

        al = False

        ' The entry's text is split on the slash, and only the trimmed part before it is compared.
        mbLan = ComboBoxCom.Items(e.Index).ToString()       '使用されているコンボボックスを抽出する
        ar = mbLan.Split("/")                       'フルネーム
        mbCName = Trim(ar(0))                       '通信名
        ' All MAX_PROJECT_NUM project slots are scanned. The loop keeps going after a match, which
        ' does not change the result.
        For j = 0 To MAX_PROJECT_NUM - 1            '最大装置数
            If GL_System.Project(j).Use = 1 Then    '登録されていること？
                If (GL_System.Project(j).Name = mbCName) Then            '名前の比較
                    al = True
                End If
            End If

        Next

        '使用されている通信場所は赤く表示する
        If al = True Then
            ' Red marks a port already used by a registered project; such an entry can still be
            ' selected.
            e.Graphics.DrawString(ComboBoxCom.Items(e.Index).ToString, e.Font, _
                  Brushes.Red, e.Bounds.X, e.Bounds.Y)
        Else
            ' The brush is created for each item and disposed by Using.
            Using br As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(ComboBoxCom.Items(e.Index).ToString, e.Font, _
                                  br, e.Bounds.X, e.Bounds.Y)
            End Using
        End If

        ' The focus rectangle is drawn last, over the text.
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Owner-draws a LAN list entry in red when a project in use has spindle 0 in LAN mode on the
    ''' IP address after the slash; otherwise it is drawn in the item's normal foreground color.
    ''' </summary>
    Private Sub ComboBoxLan_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxLan.DrawItem
        Dim ar() As String
        Dim al As Boolean
        Dim mbLan As String
        Dim IPAddr As String
        Dim j As Integer        'Project index

        ' Index -1 means there is no item to draw.
        If e.Index = (-1) Then Exit Sub

        e.DrawBackground()

        al = False

        '使用されているコンボボックスを抽出する
        mbLan = ComboBoxLan.Items(e.Index).ToString()

        'フルネーム
        ar = mbLan.Split("/")

        'IPアドレス
        IPAddr = Trim(ar(1))

        ' Only projects whose spindle 0 port is in LAN mode are compared with the address.
        For j = 0 To MAX_PROJECT_NUM - 1            '最大装置数
            If GL_System.Project(j).Use = 1 _
                And GL_System.Project(j).Spindle(0).Port.Sw = PORT_MODE_LAN Then    '登録されていること？
                If GL_System.Project(j).Spindle(0).Port.Lan.IPAddress = IPAddr Then '名前の比較
                    al = True
                    ' The scan stops at the first project using the same address.
                    Exit For
                End If
            End If
        Next

        '使用されている通信場所は赤く表示する
        If al = True Then
            e.Graphics.DrawString(ComboBoxLan.Items(e.Index).ToString, e.Font, _
                  Brushes.Red, e.Bounds.X, e.Bounds.Y)
        Else
            Using br As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(ComboBoxLan.Items(e.Index).ToString, e.Font, _
                                  br, e.Bounds.X, e.Bounds.Y)
            End Using
        End If

        ' The focus rectangle is drawn last, over the text.
        e.DrawFocusRectangle()
    End Sub


End Class
