' Shows controller, tool and socket-tray information for one project's spindles and refreshes it
' from the controller when Update is pressed. Update claims and opens the project's port, then
' reads system info for each spindle in turn. It checks software versions by controller family and
' checks that the tool still matches the stored type and gear values, then copies the results into
' the shared gl_System project state. The first failure stops the loop and picks a single message.
' On success, when the project supports it, socket-tray data is also read into spindle 0; then the
' port is closed and released and the Load handler runs again to redisplay.
Imports Hnr2K

Public Class frmSystemSetup

    ''' <summary>
    ''' Zero-based positions, from Spd = 0 through IfWirelessSVer = 15, so each member can serve
    ''' directly as an integer index.
    ''' </summary>
    Private Enum enmSheetCol
        Spd
        ToolType
        GearRatio
        Ext_Ratio
        InitialZero
        CheckValue
        ToolSerial
        CycleCnt
        ControllerSerial
        ControllerSVer
        RemoteIoMount
        ToolSVer
        ToolServoSVer
        ToolTransBoadSVer
        ToolWirelessSVer
        IfWirelessSVer
    End Enum

    ''' <summary>
    ''' Zero-based positions No = 0 through STraySVer = 3.
    ''' </summary>
    Private Enum enmSheetColSTray
        No
        STrayType
        STraySerial
        STraySVer
    End Enum

    ''' <summary>
    ''' Upper bounds are inclusive, so these arrays hold 5, 10 and 10 strings.
    ''' </summary>
    Private hd(0 To 4) As String
    Private hd2(0 To 9) As String
    Private hd3(0 To 9) As String

    ''' <summary>
    ''' Index into gl_System.Project. SIdx selects the spindle whose open flag is cleared on
    ''' closing; Update uses only PIdx and reads every spindle of that project.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer
    Dim _fm As clsFormOption
    Const TAB_NAME_CNTRL_INFO = "TabCntrlInfo"
    Const TAB_NAME_STRAY_INFO = "TabSTrayInfo"

    Public Sub New()
        InitializeComponent()
        ' The Load handler is attached here by hand so Update_Button_Click can call the same
        ' method again to redraw after a read.
        AddHandler Me.Load, AddressOf frmSystemSetup_Load
    End Sub

    Private Sub frmSystemSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the per-spindle flag so the rest of the program sees this form as no longer open.
        gl_System.Project(PIdx).Spindle(SIdx).frmSystemSetup_Flag = False
        Call gFrmPosSize(Me, 1, 0, -1)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

    Private Sub Update_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Update_Button.Click
        ' Both buttons stay disabled until the very end, after the redisplay, so the form cannot
        ' be closed and the read cannot be restarted while the port is in use.
        Update_Button.Enabled = False
        OK_Button.Enabled = False
        LabelMoniCol.PauseBlink()

        '通信中に呼ばれた場合
        Call CheckPortBusy(gl_System.Project(PIdx), 0, "frmSystemSetup")

        LabelMoniCol.StartBlink()
        ' If the port cannot be opened, nothing is read and control goes straight to
        ' ReleasePortBusy and the redisplay.
        If ProjectPortOpen(gl_System.Project(PIdx), 0, True, False, False) = True Then
            ' Result code: 0 means every read succeeded, -1 a read failed, -2 the tool changed, -5
            ' a software-version check failed. The first nonzero value exits the loop.
            Dim r As Integer = 0
            Dim Idx As Integer
            Dim str_H8SSV As String
            Dim str_SHSV As String
            Dim Ret As Boolean
            Dim myMbHnr As mbHnr2K
            Dim tempSysInfo As mbSysInfo
            Dim tempCordlessSysInfo As mbCordlessSysInfo

            Call gFrmPosSize(Me, 1, 0, -1)

            'コントローラ情報の読み出し。
            For Idx = 0 To gl_System.Project(PIdx).SpindleCnt - 1
                ' Every spindle is read through spindle 0's handler; each spindle is told apart
                ' only by its own S_PRM_CODE_ADDRESS.
                myMbHnr = gl_System.Project(PIdx).Spindle(0).pMbHnr
                tempSysInfo = New mbSysInfo(myMbHnr, 1)
                tempCordlessSysInfo = New mbCordlessSysInfo(myMbHnr, 1, False)

                If tempSysInfo.ReadSysInfo(gl_System.Project(PIdx).Spindle(Idx).SysPara.S_PRM_CODE_ADDRESS) Then
                    str_H8SSV = tempSysInfo.Item.H8SSoftVersion.Trim(CChar(vbNullChar))
                    str_SHSV = tempSysInfo.Item.SHSoftVersion.Trim(CChar(vbNullChar))

                    ' The H8S version string picks the family: "IA" or "PA" gets the cordless
                    ' checks and extra cordless read, "HA" the lite checks, anything else the
                    ' standard checks.
                    If str_H8SSV = "IA" Or str_H8SSV = "PA" Then
                        If checkCordlessSHSoftVersion(gl_System.Project(PIdx), str_SHSV) <> 0 Then
                            r = -5
                            Exit For
                        End If

                        If checkCordlessH8SSoftVersion(str_H8SSV) <> 0 Then
                            r = -5
                            Exit For
                        End If

                        If tempCordlessSysInfo.ReadSysInfoCordLess(gl_System.Project(PIdx).Spindle(Idx).SysPara.S_PRM_CODE_ADDRESS) <> 1 Then
                            r = -1
                            Exit For
                        End If

                        '工具交換により、違う工具に変わったか判断
                        '違う工具に交換された場合
                        If CheckDifferToolInfo(gl_System.Project(PIdx).Spindle(Idx).SysInfo, tempSysInfo.Item()) = True Then
                            ' Ret is Boolean, so 0 is stored as False and 1 as True. False later
                            ' becomes r = -2.
                            Ret = 0
                        Else
                            Ret = 1
                        End If
                    Else
                        If str_H8SSV = "HA" Then
                            If checkLiteSHSoftVersion(gl_System.Project(PIdx), str_SHSV) <> 0 Then
                                r = -5
                                Exit For
                            End If

                            If checkLiteH8SSoftVersion(str_H8SSV) <> 0 Then
                                r = -5
                                Exit For
                            End If

                            ' The tool counts as changed when the stored type matches neither
                            ' ToolType2 nor ToolType4 after trimming, or either gear differs
                            ' numerically. Val turns the reported text into a number, so "12.0"
                            ' and a stored 12 compare equal.
                            If (gl_System.Project(PIdx).Spindle(Idx).SysInfo.strToolType.Trim <> Trim(tempSysInfo.Item.ToolType2.Trim(CChar(vbNullChar))) And _
                                gl_System.Project(PIdx).Spindle(Idx).SysInfo.strToolType.Trim <> Trim(tempSysInfo.Item.ToolType4.Trim(CChar(vbNullChar))) _
                                ) Or _
                                gl_System.Project(PIdx).Spindle(Idx).SysInfo.dblToolIntGear <> Val(Trim(tempSysInfo.Item.ToolIntGear.Trim(CChar(vbNullChar)))) Or _
                                gl_System.Project(PIdx).Spindle(Idx).SysInfo.dblToolExtGear <> Val(Trim(tempSysInfo.Item.ToolExtGear.Trim(CChar(vbNullChar)))) _
                                Then
                                Ret = 0
                            Else
                                Ret = 1
                            End If

                            ' This check runs after Ret is set, so a version mismatch gives -5
                            ' whether or not the tool changed.
                            If checkLiteSHSoftVersionTypeSame(gl_System.Project(PIdx), 0, str_SHSV) = False Then
                                'マスターとスレーブのソフトバージョンが異なります
                                r = -5
                                Exit For
                            End If
                        Else
                            If checkH8SSoftVersion(str_H8SSV) <> 0 Then
                                r = -5
                                Exit For
                            End If

                            If (gl_System.Project(PIdx).Spindle(Idx).SysInfo.strToolType.Trim <> Trim(tempSysInfo.Item.ToolType2.Trim(CChar(vbNullChar))) And _
                                gl_System.Project(PIdx).Spindle(Idx).SysInfo.strToolType.Trim <> Trim(tempSysInfo.Item.ToolType4.Trim(CChar(vbNullChar))) _
                                ) Or _
                                gl_System.Project(PIdx).Spindle(Idx).SysInfo.dblToolIntGear <> Val(Trim(tempSysInfo.Item.ToolIntGear.Trim(CChar(vbNullChar)))) Or _
                                gl_System.Project(PIdx).Spindle(Idx).SysInfo.dblToolExtGear <> Val(Trim(tempSysInfo.Item.ToolExtGear.Trim(CChar(vbNullChar)))) _
                                Then
                                Ret = 0
                            Else
                                Ret = 1
                            End If

                            'マスターとスレーブのソフトバージョンが異なります
                            If checkH8SSoftVersionTypeSame(gl_System.Project(PIdx), 0, str_H8SSV) = False Then
                                r = -5
                                Exit For
                            End If
                        End If
                    End If

                    If Ret = True Then
                        If Idx = 0 Then

                            ' Only the first spindle's reply decides the project-wide fieldbus and
                            ' socket-tray availability flags.
                            gl_System.Project(PIdx).IsFieldBusAvailable = ZenvaLia.Models.ModelProcessCheckVersion.CheckVerAvailableFieldBus(gl_System.Project(PIdx).ControllerType, tempSysInfo.Item.ControllerType)
                            gl_System.Project(PIdx).IsSocketTrayAvailable = ZenvaLia.Models.ModelProcessCheckVersion.CheckVerAvailableSocketTray(gl_System.Project(PIdx), tempSysInfo.Item.SHSoftVersion, tempSysInfo.Item.ControllerType)
                        End If
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.strToolSerialNum = tempSysInfo.Item.ToolSerNo.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.lngTighteningID = tempSysInfo.Item.TightningId
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.dblToolIntGear = Double.Parse(tempSysInfo.Item.ToolIntGear.Trim(CChar(vbNullChar)))
                        ' These text values are converted implicitly into the numeric fields they
                        ' are assigned to.
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.dblToolExtGear = tempSysInfo.Item.ToolExtGear.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.intToolInitial0 = tempSysInfo.Item.ToolInitZero.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.intToolCheckValue = tempSysInfo.Item.ToolCheckVal.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.strBlock0SerialNum = tempSysInfo.Item.Block0SerNum.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.strH8SVer = tempSysInfo.Item.H8SSoftVersion.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.strSHVer = tempSysInfo.Item.SHSoftVersion.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.strRemoteIOMount = tempSysInfo.Item.RemoteIOMount.Trim(CChar(vbNullChar))
                        gl_System.Project(PIdx).Spindle(Idx).SysInfo.strControllerType = tempSysInfo.Item.ControllerType.Trim(CChar(vbNullChar))

                        If gl_System.Project(PIdx).Spindle(Idx).Tool.isZigbee Then
                            gl_System.Project(PIdx).Spindle(Idx).CordlessInfo.ToolSoftVer1 = tempCordlessSysInfo.Item.ToolSoftVersion1.Trim(CChar(vbNullChar))
                            gl_System.Project(PIdx).Spindle(Idx).CordlessInfo.ToolSoftVer2 = tempCordlessSysInfo.Item.ToolSoftVersion2.Trim(CChar(vbNullChar))
                            ' The value becomes hex, is left-padded with zeros to four digits and
                            ' gets a dot after two characters. For example 0x0123 gives "123",
                            ' then "0123", then "01.23".
                            gl_System.Project(PIdx).Spindle(Idx).CordlessInfo.ServoDriverSoftVersion = Hex(tempCordlessSysInfo.Item.ServoDriverSoftVer).ToString.PadLeft(4, CChar("0")).Insert(2, ".")
                            gl_System.Project(PIdx).Spindle(Idx).CordlessInfo.TransBoardSoftVer = Hex(tempCordlessSysInfo.Item.TransBoardSoftVer).ToString.PadLeft(4, CChar("0")).Insert(2, ".")
                            ' Stored as received, without the hex formatting applied to the two
                            ' versions above.
                            gl_System.Project(PIdx).Spindle(Idx).CordlessInfo.ToolWirelessMdlSoftVer = tempCordlessSysInfo.Item.ToolWirelessMdlSoftVer

                        End If
                    Else
                        r = -2
                        Exit For
                    End If

                Else
                    r = -1
                    Exit For

                End If
            Next

            If r = -1 Then

                ' Port.Sw 0 selects the serial-port message, and any other value selects the other
                ' communication message.
                If gl_System.Project(PIdx).Spindle(0).Port.Sw = 0 Then  'RS232Cの場合
                    Call gMsgOut(118, "")
                Else
                    Call gMsgOut(20, "")
                End If

            ElseIf r = -2 Then
                Call gMsgOut(18, "")
            ElseIf r = -4 Then
                Call gMsgOut(114, "")
            ElseIf r = -5 Then
                Call gMsgOut(117, "")

            End If

            'ソケットトレイ情報の読み出し。
            If r = 0 Then
                ' The flag was set while reading spindle 0 above. If SpindleCnt is 0 the loop
                ' never runs, r stays 0 and the flag keeps its earlier value.
                If gl_System.Project(PIdx).IsSocketTrayAvailable = True Then

                    Dim myMbHnr_STray As mbHnr2K = gl_System.Project(PIdx).Spindle(0).pMbHnr
                    Dim tempSocketTrayInfo As New mbSocketTraySysInfo(myMbHnr_STray, 1)

                    If tempSocketTrayInfo.ReadSocketTrayInfo(gl_System.Project(PIdx).Spindle(0).SysPara.S_PRM_CODE_ADDRESS) <> 1 Then
                        ' The message block has already run, so a failure here shows no message
                        ' and leaves the stored tray values as they were.
                        r = -1
                    End If

                    If r = 0 Then

                        ' Copies 12 slots, indexes 0 to 11, into spindle 0's socket-tray info.
                        For i As Integer = 0 To 11
                            gl_System.Project(PIdx).Spindle(0).SocketTrayInfo.SocketTrayType(i) = tempSocketTrayInfo.Item.SocketTrayType(i).Trim
                            gl_System.Project(PIdx).Spindle(0).SocketTrayInfo.SocketTraySerial(i) = tempSocketTrayInfo.Item.SocketTraySerial(i).Trim
                            gl_System.Project(PIdx).Spindle(0).SocketTrayInfo.SocketTraySVer(i) = tempSocketTrayInfo.Item.SocketTraySoftVer(i).Trim
                        Next

                    End If

                End If
            End If

            Call ProjectPortClose(gl_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
        End If


        ' Pairs with CheckPortBusy and runs whether or not the port was opened.
        Call ReleasePortBusy(gl_System.Project(PIdx), 0)

        LabelMoniCol.StopBlink()

        ' Reruns the handler attached to Load in New so the form shows the newly stored values.
        Call frmSystemSetup_Load(sender, e)

        '--- 描画処理の為、最後に動作
        Update_Button.Enabled = True
        OK_Button.Enabled = True

    End Sub

    Private Sub FpSpread1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.Enter
        ' Entering the spread control activates the form that contains it.
        FpSpread1.FindForm.Activate()
    End Sub
End Class
