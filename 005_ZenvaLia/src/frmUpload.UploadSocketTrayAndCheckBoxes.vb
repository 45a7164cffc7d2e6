' Pushes edited trace fastening monitor and socket tray settings from a project to a controller,
' checks drive slopes before upload, animates the upload progress bar and re-evaluates the OK
' button whenever an item checkbox changes. Each upload routine follows the same pattern: it does
' nothing unless the record's update flag is 1, reads the current device record through an mb*
' entity built on pMbHnr, overlays the edited fields, and writes the record back. Every raw status
' passes through PortError before it is tested. On success the routine sets the flag to 0 so a
' later upload skips the record. On a failed read or write it returns ErrCommunication and leaves
' the flag at 1.
Imports System.IO.Ports

Imports Modbus
Imports Hnr2K

Imports C1.Win.C1Chart

Imports ActiproSoftware.Win32
Imports ActiproSoftware.UIStudio.TabStrip.Net20

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlSyncProtector

Partial Public Class frmUpload
    Inherits System.Windows.Forms.Form

#Region "場合分け"
    ''' <summary>
    ''' Result codes for the upload routines: 0 means success and each failure kind is negative.
    ''' Only ErrSuccess and ErrCommunication are returned here, and ErrSuccess also serves as the
    ''' value 0 written into update flags to clear them.
    ''' </summary>
    Private Enum ENUM_UPLOAD_RESULT
        ErrSuccess = 0                                  '正常
        ErrCommunication = -1                           '通信エラー
        UnMatch = -2                                    '対応品種不一致
        DifVerCtrlMngmnt = -5                           'ソフトバージョンの違う管理ファイル
        DriveSlopeErr = -6                              'インクリメンタルモードで1Ch目のステップにドライブスロープが100を超えている場合
        UnitErr = -7                                    'トルク単位タイトルと単位が異なった場合
        UnsupportTools = -8                             '対応していない工具
        CanNotUploadSettings = -9                   '手動モード，ジョブ使用モード以外で設定を行った品種はホスト側にアップロードできない
        ProgramParameterError_COUNTMETHOD = -10         'プログラムパラメータ：各ステップで行う締結数計測方法が回転角モード使用時にAND条件となっている場合
        MultiChannelParameterError_COUNTMETHOD = -11    'マルチチャンネルパラメータ：各ゾーンに割り当てたステップで行う締結数計測方法が回転角モード使用時にAND条件となっている場合
        IDAreaAssignError = -12
        ProgramParameterError_LOGGER_PROHIBIT = -13     'プログラムパラメータ：各ステップロガー禁止の設定がOFFになっている場合
        MultiChannelParameterError_LOGGER_PROHIBIT = -14    'マルチチャンネルパラメータ：各ゾーンロガー禁止の設定がOFFになっている場合
        UnuseableFiledBus = -15
        UnuseableSocketTray = -16
        AssignExResutlItem = -17
        FasthenMethodErr = -18
    End Enum
#End Region


    ''' <summary>
    ''' Uploads the trace fastening monitor layout for controller id. The setting is passed ByRef so
    ''' that clearing its Update flag after a successful write reaches the caller.
    ''' </summary>
    Private Function uploadSpTraceFasteningMoniSetting(ByVal id As Integer, ByRef pTraceFasteningMoniSetting As STR_TRACE_FASTEN_MONI) As Integer
        Dim stat As Integer
        Dim result As Integer = 0
        Dim i As Integer, j As Integer

        Dim chartImage As String
        Dim chartAssign As Integer()
        Dim deviceEntity As mbTraceFastenMonitor = Nothing


        ' Only stat is set on this skip path, but result still holds 0, so the caller sees
        ' ErrSuccess and the device is not touched.
        If pTraceFasteningMoniSetting.Update <> 1 Then stat = ENUM_UPLOAD_RESULT.ErrSuccess : GoTo NormalEnd    '更新する必要がない為終了


        SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "PLC ladder data upload processing...")

        gOutPutLog(Name, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Upload Trace fastening settings start")

        deviceEntity = New mbTraceFastenMonitor(pMbHnr, 1)
        ' The device record is read first so that fields this method does not set keep their
        ' device values when the record is written back.
        stat = deviceEntity.ReadTraceFasteningMonitorSetting(id)

        ' PortError converts the raw status, and only its return value is compared with
        ' ENUM_COMM_RESULT.
        stat = PortError(stat, id, pname)

        If stat = ENUM_COMM_RESULT.ErrSuccess Then	'error not occurred
            'Form欄の内容からEntity欄への書き換え
            chartImage = ""
            ' Appends each panel's Disp text in panel order 0, 1, 2, so panel 0 comes first in
            ' DisplayBitmap.
            For j = 0 To 2
                chartImage &= pTraceFasteningMoniSetting.PanelData(j).Disp.ToString
            Next j
            deviceEntity.Item.DisplayBitmap = chartImage

            'EOR Data
            ReDim chartAssign(95)
            ' chartAssign starts as 96 zeros. Each positive EorDispData value v is a 1-based index
            ' into GL_ResultAssign, whose BitPos is also 1-based, so element BitPos-1 is set to 1.
            ' Zero or negative entries are skipped, and duplicates set the same element again.
            For i = 0 To pTraceFasteningMoniSetting.EorDispData.Length - 1
                If pTraceFasteningMoniSetting.EorDispData(i) <= 0 Then
                    'Do Nothing
                Else
                    chartAssign(GL_ResultAssign(pTraceFasteningMoniSetting.EorDispData(i) - 1).BitPos - 1) = 1
                End If
            Next
            chartImage = ""
            ' Built from the highest index down, so bit 1 ends up as the last character. If only
            ' BitPos 1 and 3 are set, the string is 93 zeros followed by "101".
            For i = chartAssign.Length - 1 To 0 Step -1
                chartImage &= chartAssign(i).ToString
            Next
            deviceEntity.Item.EorDataBitmap = chartImage

            'For COLOR
            ConvertTraceFasteningMoniColor(deviceEntity.Item.NotFastenColor, pTraceFasteningMoniSetting.StatusColor(0), False)
            ' This call and the one above map StatusColor slots 0 to 7 and 9 to 12 onto the device
            ' color fields by fixed index. Slot 8 is not copied.
            ConvertTraceFasteningMoniColor(deviceEntity.Item.NextFastenColor, pTraceFasteningMoniSetting.StatusColor(1), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.FasteningColor, pTraceFasteningMoniSetting.StatusColor(2), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.LoosingColor, pTraceFasteningMoniSetting.StatusColor(3), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.SysErrorColor, pTraceFasteningMoniSetting.StatusColor(4), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.ResetColor, pTraceFasteningMoniSetting.StatusColor(5), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.OkColor, pTraceFasteningMoniSetting.StatusColor(6), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.NgColor, pTraceFasteningMoniSetting.StatusColor(7), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.JobOkColor, pTraceFasteningMoniSetting.StatusColor(9), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.JobNgColor, pTraceFasteningMoniSetting.StatusColor(10), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.nxOkColor, pTraceFasteningMoniSetting.StatusColor(11), False)
            ConvertTraceFasteningMoniColor(deviceEntity.Item.nxNgColor, pTraceFasteningMoniSetting.StatusColor(12), False)

            ' Form panels are 0-based (j = 0..2) and the device PanelSetting is 1-based, hence j +
            ' 1 throughout.
            For j = 0 To 2
                deviceEntity.Item.PanelSetting(j + 1).PanelName = pTraceFasteningMoniSetting.PanelData(j).PanelName
                deviceEntity.Item.PanelSetting(j + 1).ImagePath = pTraceFasteningMoniSetting.PanelData(j).ImagePath
                deviceEntity.Item.PanelSetting(j + 1).ImagePosX = pTraceFasteningMoniSetting.PanelData(j).ImagePos.X
                deviceEntity.Item.PanelSetting(j + 1).ImagePosY = pTraceFasteningMoniSetting.PanelData(j).ImagePos.Y
                deviceEntity.Item.PanelSetting(j + 1).ImageWidth = pTraceFasteningMoniSetting.PanelData(j).ImageSize.Width
                deviceEntity.Item.PanelSetting(j + 1).ImageHeight = pTraceFasteningMoniSetting.PanelData(j).ImageSize.Height
                deviceEntity.Item.PanelSetting(j + 1).JobJudgePosX = pTraceFasteningMoniSetting.PanelData(j).JobJudgePos.X
                deviceEntity.Item.PanelSetting(j + 1).JobJudgePosY = pTraceFasteningMoniSetting.PanelData(j).JobJudgePos.Y
                deviceEntity.Item.PanelSetting(j + 1).AssignStartJobNo =
                                pTraceFasteningMoniSetting.PanelData(j).AssignStartJobNo
                deviceEntity.Item.PanelSetting(j + 1).AssignEndJobNo =
                                pTraceFasteningMoniSetting.PanelData(j).AssignEndJobNo

                ' Re-created for each panel so no flags carry over from the previous panel. Only
                ' the 99 positions 0..98 can be set, so elements 99 to 111 are always 0.
                ReDim chartAssign(111)
                For i = 0 To 98
                    If pTraceFasteningMoniSetting.PanelData(j).PosData(i).LayoutAssign <> ENUM_USED_TYPE.eUsed Then
                        'Do Nothing
                    Else
                        ' A used position stores the numeric value of ENUM_USED_TYPE.eUsed. The
                        ' string below is built in ascending order, so position 1 is the first
                        ' character, the reverse of the EOR bitmap.
                        chartAssign(i) = ENUM_USED_TYPE.eUsed
                    End If
                Next i
                chartImage = ""
                For i = 0 To chartAssign.Length - 1
                    chartImage &= chartAssign(i).ToString
                Next
                deviceEntity.Item.PanelSetting(j + 1).AssignPosBitmap = chartImage

                ' Coordinates and job/step numbers are copied for all 99 positions whether or not
                ' they are assigned, again shifted to the device's 1-based PosSetting.
                For i = 0 To 98
                    deviceEntity.Item.PanelSetting(j + 1).PosSetting(i + 1).PosX = pTraceFasteningMoniSetting.PanelData(j).PosData(i).PointLayoutPos.X
                    deviceEntity.Item.PanelSetting(j + 1).PosSetting(i + 1).PosY = pTraceFasteningMoniSetting.PanelData(j).PosData(i).PointLayoutPos.Y
                    deviceEntity.Item.PanelSetting(j + 1).PosSetting(i + 1).EorPosX = pTraceFasteningMoniSetting.PanelData(j).PosData(i).EorLayoutPos.X
                    deviceEntity.Item.PanelSetting(j + 1).PosSetting(i + 1).EorPosY = pTraceFasteningMoniSetting.PanelData(j).PosData(i).EorLayoutPos.Y
                    deviceEntity.Item.PanelSetting(j + 1).PosSetting(i + 1).AssignJobNo =
                                    pTraceFasteningMoniSetting.PanelData(j).PosData(i).JobNo
                    deviceEntity.Item.PanelSetting(j + 1).PosSetting(i + 1).AssignStepNo =
                                    pTraceFasteningMoniSetting.PanelData(j).PosData(i).StepNo
                Next i
            Next j
        Else
            ' On a read failure nothing is written and Update stays 1, so the monitor settings
            ' remain pending for the next upload.
            Call gOutPutLog("mbTraceFastenMonitor", "ReadTraceFasteningMonitorSetting", "ReadError")
            result = ENUM_UPLOAD_RESULT.ErrCommunication
            GoTo ErrorEnd
        End If

        stat = deviceEntity.WriteTraceFasteningMonitorSetting(id, True)
        Call gOutPutLog(deviceEntity.LogMsg)
        stat = PortError(stat, id, pname)
        If stat = ENUM_COMM_RESULT.ErrSuccess Then	'error not occurred
            ' Clearing Update to 0 marks the monitor settings as uploaded. A failed write leaves
            ' it at 1.
            pTraceFasteningMoniSetting.Update = ENUM_UPLOAD_RESULT.ErrSuccess
            result = ENUM_UPLOAD_RESULT.ErrSuccess
        Else	'Error
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & deviceEntity.LogMessage)
            result = ENUM_UPLOAD_RESULT.ErrCommunication
        End If

        Call gOutPutLog(Name, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Upload Trace fastening settings end")

' Both labels return result. It is 0 on the skip path and is otherwise set by the read or write
' outcome.
NormalEnd:
        Return result

ErrorEnd:
        Return result

    End Function

    ''' <summary>
    ''' Uploads the socket tray system fields (tray selection, connection, mode and socket count)
    ''' when res.UpdateSysInfo is 1. It returns ErrSuccess both after a successful write and when
    ''' nothing needed uploading.
    ''' </summary>
    Private Function uploadSpSocketTraySysPara(ByVal pro As STR_PROJECT, _
                                               ByVal id As Integer, _
                                               ByRef res As STR_SOCKET_TRAY_SETUP) As Integer
        '変更している場合に更新
        If res.UpdateSysInfo = 1 Then

            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Socket Tray Sys Para upload processing...")


            '更新しなければならない場合は通信にて書き込みを行う
            gOutPutLog(Name, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Socket Tray Sys Para upload start")

            Dim stat As Integer
            Dim deviceEntity As New mbSocketTraySysInfo(pMbHnr, 1)

            '読込、書込用のEntityを作成
            stat = deviceEntity.ReadSocketTraySysParam(id)
            stat = PortError(stat, id, pname)

            ' A failed read returns at once, so the fields below are only copied onto a record
            ' that was read successfully.
            If stat <> ENUM_COMM_RESULT.ErrSuccess Then
                Call gOutPutLog("mbSocketTray", "ReadSocketTrayParam", "ReadError")
                Return ENUM_UPLOAD_RESULT.ErrCommunication
            End If

            If stat = ENUM_COMM_RESULT.ErrSuccess Then
                deviceEntity.Item.SocketTraySel = res.SocketTraySel
                deviceEntity.Item.SelectConnect = res.SelectConnect
                deviceEntity.Item.ModeSelect = res.ModeSelect
                deviceEntity.Item.SocketNumber = res.SocketNumber

                ' The write takes id cast to the controller type enum, while the read above takes
                ' the plain integer.
                stat = deviceEntity.WriteSocketTryaSysParam(CType(id, mbHnr2K.Enum_ControllerType), True)
                Call gOutPutLog(deviceEntity.LogMsg)
                stat = PortError(stat, id, pname)
                If stat = ENUM_COMM_RESULT.ErrSuccess Then
                    ' Resets UpdateSysInfo to 0 through the ByRef res, so this part is skipped
                    ' until the form marks it changed again.
                    res.UpdateSysInfo = ENUM_UPLOAD_RESULT.ErrSuccess
                Else
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & deviceEntity.LogMessage)
                    Return ENUM_UPLOAD_RESULT.ErrCommunication
                End If
            Else
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & deviceEntity.LogMessage)
                Return ENUM_UPLOAD_RESULT.ErrCommunication
            End If

            Call gOutPutLog(Name, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Socket Tray upload end")
        End If

        Return ENUM_UPLOAD_RESULT.ErrSuccess
    End Function

    ''' <summary>
    ''' Uploads the socket tray tables when res.UpdatePara is 1, following the same read, overlay,
    ''' write and clear-flag sequence as the system parameters above.
    ''' </summary>
    Private Function uploadSpSocketTraySetting(ByVal pro As STR_PROJECT, _
                                               ByVal id As Integer, _
                                               ByRef res As STR_SOCKET_TRAY_SETUP) As Integer
        '変更している場合に更新
        If res.UpdatePara = 1 Then

            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & "Socket Tray upload processing...")


            '更新しなければならない場合は通信にて書き込みを行う
            gOutPutLog(Name, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Socket Tray upload start")

            Dim stat As Integer
            Dim deviceEntity As New mbSocketTray(pMbHnr, 1)

            '読込、書込用のEntityを作成
            stat = deviceEntity.ReadSocketTrayParam(id)
            stat = PortError(stat, id, pname)

            If stat <> ENUM_COMM_RESULT.ErrSuccess Then
                Call gOutPutLog("mbSocketTray", "ReadSocketTrayParam", "ReadError")
                Return ENUM_UPLOAD_RESULT.ErrCommunication
            End If

            If stat = ENUM_COMM_RESULT.ErrSuccess Then
                Dim k As Integer
                Dim i As Integer

                ' The bound comes from res.ChannelTable alone, but SocketName and
                ' SocketPosSelTable are indexed with the same i. Those arrays, and the device
                ' entity's arrays, must therefore be at least as long as ChannelTable.
                For i = 0 To res.ChannelTable.Length - 1
                    deviceEntity.Item.SocketName(i) = res.SocketName(i)
                    deviceEntity.Item.ChannelTable(i) = res.ChannelTable(i)
                    deviceEntity.Item.SocketPosSelTable(i) = res.SocketPosSelTable(i)
                Next

                ' SocketTable has its own length and is copied separately, so it may differ in
                ' size from the channel tables.
                For k = 0 To res.SocketTable.Length - 1
                    deviceEntity.Item.SocketTable(k) = res.SocketTable(k)
                Next

                stat = deviceEntity.WriteSocketTrayParam(CType(id, mbHnr2K.Enum_ControllerType), True)
                Call gOutPutLog(deviceEntity.LogMsg)
                stat = PortError(stat, id, pname)
                If stat = ENUM_COMM_RESULT.ErrSuccess Then
                    ' Resets UpdatePara to 0 only after PortError reports a successful write.
                    res.UpdatePara = ENUM_UPLOAD_RESULT.ErrSuccess
                Else
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & deviceEntity.LogMessage)
                    Return ENUM_UPLOAD_RESULT.ErrCommunication
                End If
            Else
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & deviceEntity.LogMessage)
                Return ENUM_UPLOAD_RESULT.ErrCommunication
            End If

            Call gOutPutLog(Name, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Socket Tray upload end")
        End If

        Return ENUM_UPLOAD_RESULT.ErrSuccess

    End Function

#Region "特殊処理(Upload時)"
    'チェック（ドライブスロープ(100を超えている場合)）
    Private Function checkDriveSlope(ByVal prj As STR_PROJECT, ByVal sIdx As Integer, ByVal H8SSoftVersion As String) As Boolean

        ' Reduces the version text to its second character, so it must have at least two
        ' characters and that character must be numeric for CDbl to succeed. If the value is below
        ' 3, all 99 channel steps are scanned and any drive slope of 101 or more returns False.
        ' For example, a second character of "2" with one step at 120 gives False, while "3"
        ' returns True without scanning. The parameter is ByVal, so the caller's string is
        ' unchanged.
        H8SSoftVersion = H8SSoftVersion.Substring(1, 1)
        If CDbl(H8SSoftVersion) < 3 Then
            For i As Integer = 0 To 98
                If prj.Spindle(sIdx).ProgPara.CH(i).CH01_54_DRIVE_SLOPE >= 101 Then
                    Return False
                End If
            Next
        End If
        Return True

    End Function
#End Region
    ''' <summary>
    ''' While upWait is 1 the bar is shown and its value steps from 0 up to 10 and then wraps to 0
    ''' (9 becomes 10, and 10 becomes 0 because 10 + 1 exceeds 10). Otherwise it is reset and
    ''' hidden. The bar's Maximum must be at least 10, or setting Value throws.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If upWait = 1 Then
            ProgressBar1.Visible = True
            '処理中は、プログレスバーを動かす
            If ProgressBar1.Value + 1 > 10 Then
                ProgressBar1.Value = 0
            Else
                ProgressBar1.Value += 1
            End If
        Else
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Every item checkbox handler below calls CheckOKEnable, so the OK button is re-evaluated
    ''' whenever any upload selection changes.
    ''' </summary>
    Private Sub CheckBoxSys_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxSys.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxPro_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxPro.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxMulti_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxMulti.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxJob_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxJob.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxIO_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxIO.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxAss_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxAss.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxID_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxID.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxFieldbus_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxFieldbus.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxTraceArmSysInfo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxTraceArmSysInfo.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxTraceFasteningMoni_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxTraceFasteningMoni.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxPLC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxPLC.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    Private Sub CheckBoxTraceJob_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxTraceJob.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

    ''' <summary>
    ''' The socket tray checkbox uses the same shared routine, so its selection also counts toward
    ''' whether OK is enabled.
    ''' </summary>
    Private Sub CheckBoxSocketTray_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxSocketTray.CheckedChanged
        Call Me.CheckOKEnable()
    End Sub

End Class
