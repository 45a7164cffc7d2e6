' Shared helpers that work on the global GL_System table of ten project slots. They cover project
' file dialogs, change tracking and the display names used in combo boxes.
' SaveProjectFileNameSelect chooses a save format from the controller type, the stored software
' version, the file version or a dialog. For two of those formats it first calls CheckDriveSlope,
' which can block the save. OpenProjectFileNameSelect reads its starting folder and filter from
' the ini settings and writes the chosen filter back. ChkUpdate and RstUpdate read and clear one
' identical set of per-spindle Update flags, and the name builders produce strings shaped like
' "number@markers name".
Partial Module MdlHNRCommon
    ''' <summary>
    ''' Picks a format index into gCommonMsgData and a TypeNo, both returned through ByRef, then
    ''' shows the save dialog through SaveFileNameSelect. It returns 1 only when that call returns
    ''' nonzero. On cancel, an unknown dialog choice or a failed drive slope check it returns 0 and
    ''' leaves retFileName unchanged; the same holds when SaveFileNameSelect returns 0.
    ''' </summary>
    Public Function SaveProjectFileNameSelect(ByVal cl As Object, ByVal pro As STR_PROJECT, ByRef retFileName As String, ByVal pName As String, ByRef TypeNo As Integer) As Integer
        Dim SaveFilterIndex As Integer
        Dim i As Integer
        Dim Retstr As String
        Dim rname As String
        Dim fmtStr() As String
        Dim FilterIndex As Integer
        Dim rc As Boolean
        Dim f As frmSelectSettingType
        Dim strVer As String
        FilterIndex = 0
        rc = True
        ' Only spindle 0's software version is consulted. An empty string sends the decision to
        ' the project's file version or to the user, and any other value lets the isType checks
        ' decide.
        strVer = pro.Spindle(0).SysInfo.strH8SVer

        ' The controller type is tested before anything else, so Lite and cordless projects always
        ' get a fixed format with TypeNo 0. They never go through CheckDriveSlope.
        If pro.ControllerType = Enum_ControllerType.Handy2000Lite Then
            TypeNo = 0
            FilterIndex = 28  '2000 Lite Basic
        ElseIf pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
            TypeNo = 0
            FilterIndex = 30  '2000Cl Basic
        Else
            If strVer = "" Then
                ' With no version string, the file version picks the format directly. Only the
                ' TypeNo 2 and 3 formats are checked with CheckDriveSlope.
                If pro.isFileVer = CONTROLLER_TYPE.HNR2K2 Then
                    TypeNo = 2
                    FilterIndex = 25 'H6 Basic
                    rc = CheckDriveSlope(pro)
                ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2K3 Then
                    TypeNo = 3
                    FilterIndex = 24 'H7 Basic
                    rc = CheckDriveSlope(pro)
                ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2K4 Then
                    TypeNo = 0
                    FilterIndex = 23 'H8 Basic
                ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2KL1 Then
                    TypeNo = 0
                    FilterIndex = 28  '2000 Lite Basic
                ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2KC1 Then
                    TypeNo = 0
                    FilterIndex = 30  '2000Cl Basic
                Else
                    ' Any other file version asks the user. The form is disposed on every exit
                    ' path, including cancel and unexpected selections, which both return 0.
                    f = New frmSelectSettingType
                    If f.ShowDialog(cl) <> System.Windows.Forms.DialogResult.OK Then
                        f.Dispose()
                        SaveProjectFileNameSelect = 0
                        Exit Function
                    End If
                    ' Dialog choice 1 maps to TypeNo 0 and index 23, choice 2 to TypeNo 3 and
                    ' index 24, and choice 3 to TypeNo 2 and index 25, matching the file version
                    ' mapping above.
                    Select Case f.SelectTypeNo
                        Case 1
                            TypeNo = 0
                            FilterIndex = 23 'H8 Basic
                        Case 2
                            TypeNo = 3
                            FilterIndex = 24 'H7 Basic
                            rc = CheckDriveSlope(pro)
                        Case 3
                            TypeNo = 2
                            FilterIndex = 25 'H6 Basic
                            rc = CheckDriveSlope(pro)
                        Case Else
                            f.Dispose()
                            SaveProjectFileNameSelect = 0
                            Exit Function
                    End Select
                    f.Dispose()
                End If
            Else
                ' The checks run from type 4 down to type 2 and the first match wins. If none
                ' matches, FilterIndex stays 0 and TypeNo keeps whatever the caller passed in.
                If isType4(pro.Spindle(0), pro, "") Then
                    TypeNo = 0
                    FilterIndex = 23 'H8 Basic
                ElseIf isType3(pro.Spindle(0), pro, "") Then
                    TypeNo = 3
                    FilterIndex = 24 'H7 Basic
                    rc = CheckDriveSlope(pro)
                ElseIf isType2(pro.Spindle(0), pro, "") Then
                    TypeNo = 2
                    FilterIndex = 25 'H6 Basic
                    rc = CheckDriveSlope(pro)
                End If
            End If
        End If
        ' rc only becomes False through CheckDriveSlope. In that case message 165 is shown and no
        ' save dialog opens.
        If rc = False Then
            '固定機の時
            gMsgOut(165, "")
            SaveProjectFileNameSelect = 0
            Exit Function
        End If

        ' The entry is a dialog filter string split on "|". Element 1 is the first file pattern
        ' and supplies the extension forced onto both names below.
        fmtStr = gCommonMsgData(FilterIndex).Split("|")
        ' Strips the current extension only when a dot sits after position 0. "C:\w\proj.old"
        ' becomes "C:\w\proj", while ".old" is kept whole.
        SaveFilterIndex = retFileName.LastIndexOf(".")
        If SaveFilterIndex > 0 Then
            Retstr = retFileName.Substring(0, SaveFilterIndex)
        Else
            Retstr = retFileName
        End If

        ' Appends the pattern's extension from its last dot. With pattern "*.abc", "C:\w\proj"
        ' becomes "C:\w\proj.abc".
        SaveFilterIndex = fmtStr(1).LastIndexOf(".")
        Retstr = Retstr & fmtStr(1).Substring(SaveFilterIndex)

        ' The suggested name gets the same treatment, so "line1.old" with pattern "*.abc" becomes
        ' "line1.abc".
        SaveFilterIndex = pName.LastIndexOf(".")
        If SaveFilterIndex > 0 Then
            pName = pName.Substring(0, SaveFilterIndex)
        Else
            pName = pName
        End If

        SaveFilterIndex = fmtStr(1).LastIndexOf(".")
        pName = pName & fmtStr(1).Substring(SaveFilterIndex)

        ' The full filter string is passed along, so the dialog lists every format in that entry.
        ' Retstr is copied back to the caller only on a nonzero result.
        If SaveFileNameSelect(cl, gCommonMsgData(FilterIndex), Retstr, pName) <> 0 Then
            retFileName = Retstr
            SaveProjectFileNameSelect = 1
        End If
    End Function

    ''' <summary>
    ''' Returns False as soon as any channel in any spindle has a drive slope of 101 or more.
    ''' Otherwise it returns True, including when SpindleCnt is 0.
    ''' </summary>
    Public Function CheckDriveSlope(ByVal pro As STR_PROJECT) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim data As STR_PROGPARA
        For i = 0 To pro.SpindleCnt - 1
            data = pro.Spindle(i).ProgPara
            ' Every spindle holds 99 channel parameter blocks, indexed 0 to 98.
            For j = 0 To 98
                If data.CH(j).CH01_54_DRIVE_SLOPE >= 101 Then  '2017.07.31
                    Return False
                End If
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Shows an open dialog seeded from strIniFile. On OK it returns 1, sets retFileName and stores
    ''' the chosen filter index back into strIniFile, which is passed ByRef so the next call starts
    ''' on that filter. Otherwise it returns 0.
    ''' </summary>
    Public Function OpenProjectFileNameSelect(ByVal cl As Object, ByRef retFileName As String, ByRef strIniFile As STR_INIFILE) As Integer
        Dim RetMsgData As Integer
        Dim FilterIndex As Integer
        Dim fstr As String
        Dim fmtStr() As String
        Dim fName As String
        Dim fType As String
        Dim fDir As String
        Dim SaveFilterIndex As Integer
        Dim PeriodIndex As Integer
        Dim ret As Integer
        Dim ofile As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog

        fDir = strIniFile.FILE_FILEDIRECTORY
        SaveFilterIndex = strIniFile.FILEOPEN_EXTE

        '----- file name
        '検査フォルダにファイルが存在する場合は*を取った名称を設定させる
        'コピーした場合に開くファイル名を作成する為
        FilterIndex = 1
        Dim strCommonMsg As String
        ' The toggle constant decides which gCommonMsgData entry provides the filter list. That
        ' same list is used for both the dialog and fmtStr.
        If CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.Normal Then
            strCommonMsg = gCommonMsgData(1)
        Else
            strCommonMsg = gCommonMsgData(28)
        End If
        fstr = strCommonMsg
        fmtStr = strCommonMsg.Split("|")

        '----- file directory
        RetMsgData = 0
        fType = ""
        PeriodIndex = fDir.LastIndexOf(".")
        If PeriodIndex > 0 Then
            fType = "*." & fDir.Substring(PeriodIndex + 1)
        End If

        ' The filter index defaults to 1 and is replaced by the remembered one when that is
        ' nonzero. Dialog filter indexes are 1-based, so 0 means nothing is stored.
        If SaveFilterIndex <> 0 Then
            FilterIndex = SaveFilterIndex
        End If

        ' Splits the stored full path into the folder and the file name. "C:\data\line1.prj" gives
        ' the initial folder "C:\data" and the preselected name "line1.prj".
        fName = fDir
        fType = System.IO.Path.GetDirectoryName(fName)
        fDir = System.IO.Path.GetFileName(fName)

        ' A stored name beginning with "*INIT*" is not preselected, so the name box starts empty.
        If Not fDir.StartsWith("*INIT*", StringComparison.Ordinal) Then
            ofile.FileName = fDir
        End If
        ofile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        ofile.Filter = strCommonMsg
        ofile.FilterIndex = FilterIndex
        ofile.InitialDirectory = fType

        ' The dialog is owned by cl. It is disposed after the result is read, on both the OK and
        ' the cancel path.
        If ofile.ShowDialog(cl) = System.Windows.Forms.DialogResult.OK Then
            retFileName = ofile.FileName
            strIniFile.FILEOPEN_EXTE = ofile.FilterIndex
            RetMsgData = 1
        End If

        ofile.Dispose()
        OpenProjectFileNameSelect = RetMsgData

    End Function

    ''' <summary>
    ''' Reports whether any change flag equals 1 across the listed per-spindle sections. With the
    ''' default -1 it scans slots 0 to 9; any nIdx of 0 or more scans that slot alone. Only the
    ''' value 1 counts as changed.
    ''' </summary>
    Public Function ChkUpdate(Optional ByVal nIdx As Integer = -1) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim r As Boolean
        Dim e As Integer
        Dim b As Integer
        Dim k As Integer
        Dim m As Integer
        Dim n As Integer
        b = 0
        e = 9
        ' b and e bound the slot loop, so passing nIdx 3 sets both to 3.
        If nIdx > -1 Then
            b = nIdx
            e = nIdx
        End If
        r = False
        ' The loop never exits early. The result is the same, but every listed flag is read.
        For i = b To e
            ' Only the first SpindleCnt spindles of each slot are examined, so an unused slot with
            ' a count of 0 adds nothing.
            For j = 0 To GL_System.Project(i).SpindleCnt - 1
                If GL_System.Project(i).Spindle(j).SysPara.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).PFCSSetupData.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).ToolLedAssign.Update = 1 Then
                    r = True
                End If
                'トレースパラメータ
                If GL_System.Project(i).Spindle(j).TraceArmSysPara.Update = 1 Then
                    r = True
                End If
                ' The channel, job and trace job tables each hold 99 entries, and each entry
                ' carries its own flag.
                For k = 0 To 98
                    If GL_System.Project(i).Spindle(j).ProgPara.CH(k).Update = 1 Then
                        r = True
                    End If
                    'SPツール構成調べる修正 2014.3.18
                Next
                For k = 0 To 98
                    If GL_System.Project(i).Spindle(j).JobPara.Job(k).Update = 1 Then
                        r = True
                    End If
                Next
                For k = 0 To 98
                    If GL_System.Project(i).Spindle(j).TraceJobPara.Job(k).Update = 1 Then
                        r = True
                    End If
                Next
                If GL_System.Project(i).Spindle(j).IOAssign.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).ResultAssign.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).ResultAssign2.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).ResultAssign3.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).ResultAssign4.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).IdInfo.Update = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).ChUseUpdate = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).JobUseUpdate = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).TraceJobUseUpdate = 1 Then
                    r = True
                End If
                If GL_System.Project(i).Spindle(j).FieldbusIOAssign.Update = 1 Then
                    r = True
                End If
                '13.4.19
                'トレース用変数のコメントを追加
                If GL_System.Project(i).Spindle(j).TraceFastenMonitorData.Update = 1 Then
                    r = True
                End If
            Next
        Next
        ChkUpdate = r
    End Function

    ''' <summary>
    ''' Clears exactly the flags ChkUpdate reads, for all ten slots or for the one nIdx names. A
    ''' section added to one of these two methods must be added to the other, or ChkUpdate will keep
    ''' reporting changes after a reset, or miss them.
    ''' </summary>
    Public Sub RstUpdate(Optional ByVal nIdx As Integer = -1)
        Dim i As Integer
        Dim j As Integer
        Dim e As Integer
        Dim b As Integer
        Dim k As Integer
        b = 0
        e = 9
        If nIdx > -1 Then
            b = nIdx
            e = nIdx
        End If
        For i = b To e
            For j = 0 To GL_System.Project(i).SpindleCnt - 1
                GL_System.Project(i).Spindle(j).SysPara.Update = 0
                GL_System.Project(i).Spindle(j).PFCSSetupData.Update = 0
                'システムパラメータ
                GL_System.Project(i).Spindle(j).ToolLedAssign.Update = 0
                'トレースパラメータ
                GL_System.Project(i).Spindle(j).TraceArmSysPara.Update = 0
                For k = 0 To 98
                    GL_System.Project(i).Spindle(j).ProgPara.CH(k).Update = 0
                    'SPツール構成調べる修正 2014.3.18
                Next
                For k = 0 To 98
                    GL_System.Project(i).Spindle(j).JobPara.Job(k).Update = 0
                Next
                For k = 0 To 98
                    GL_System.Project(i).Spindle(j).TraceJobPara.Job(k).Update = 0
                Next
                GL_System.Project(i).Spindle(j).IOAssign.Update = 0
                '13.3.28
                GL_System.Project(i).Spindle(j).ResultAssign.Update = 0
                GL_System.Project(i).Spindle(j).ResultAssign2.Update = 0
                GL_System.Project(i).Spindle(j).ResultAssign3.Update = 0
                GL_System.Project(i).Spindle(j).ResultAssign4.Update = 0
                'アップデートがID情報にのっていない！たぁ～仕方ない！別で設定するっぞぉ～
                GL_System.Project(i).Spindle(j).IdInfo.Update = 0
                'チャンネル使用有無アップデート追加
                GL_System.Project(i).Spindle(j).ChUseUpdate = 0
                'ジョブ使用有無をアップデート
                GL_System.Project(i).Spindle(j).JobUseUpdate = 0
                'トレースジョブ使用有無をアップデート
                GL_System.Project(i).Spindle(j).TraceJobUseUpdate = 0
                GL_System.Project(i).Spindle(j).FieldbusIOAssign.Update = 0
                '13.4.19
                'トレース用変数のコメントを追加
                GL_System.Project(i).Spindle(j).TraceFastenMonitorData.Update = 0
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds the combo box text for channel iIdx of one spindle and reports through the ByRef
    ''' flags what was found. An unused channel returns "" with both flags False. bUse means some
    ''' job or linked channel references this channel, and bMulti means the channel is itself a
    ''' linked channel.
    ''' </summary>
    Public Function GetMultiChName(ByVal PIdx As Integer, ByVal SIdx As Integer, ByVal iIdx As Integer, ByRef bMulti As Boolean, ByRef bUse As Boolean) As String
        Dim Ret As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Idx As Integer
        Dim No As Integer
        Dim chname As String
        Dim rr As String

        '----- コモンボックスに表示されるチャンネル名を作成する

        '//変数初期化
        bMulti = False
        bUse = False
        Idx = iIdx
        ' The name is read before the ChUse check, but it is only placed in the result when the
        ' channel is in use.
        chname = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).CH01_CHANNEL_NAME
        Ret = ""
        If GL_System.Project(PIdx).Spindle(SIdx).ChUse(Idx) = 1 Then    '//使用されている
            No = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).No
            ' An iChannel of 0 marks a single channel. It gets job markers in parentheses, linked
            ' channel markers in brackets, a "~" separator and then its name.
            If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(Idx).iChannel = 0 Then
                '//単独チャンネルの時
                Ret = No.ToString & "@"

                '----- ジョブ門チェック
                If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                    For i = 0 To 98
                        For j = 0 To 62
                            If GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(i) = 1 Then
                                Ret = Ret & "(" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i).No & ")"
                                bUse = True
                                ' Exit For leaves only the step loop, so each job adds at most one
                                ' entry even if several of its steps name this channel.
                                Exit For
                            End If
                        Next
                    Next
                Else
                    For i = 0 To 98
                        For j = 0 To 29
                            If GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).JobUse(i) = 1 Then
                                Ret = Ret & "(" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i).No & ")"
                                bUse = True
                                Exit For
                            End If
                        Next
                    Next
                End If
                '----- 連動ch門チェック
                For i = 0 To 98
                    ' Only channels that are in use and linked (iChannel 1) are checked. Each one
                    ' lists up to 8 stage channel numbers, and a match appends that channel's No
                    ' in brackets.
                    If GL_System.Project(PIdx).Spindle(SIdx).ChUse(i) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel = 1 Then
                        For j = 0 To 7
                            If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iStageCh(j) = No Then
                                Ret = Ret & "[" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i).No & "]"
                                bUse = True
                                Exit For
                            End If
                        Next
                    End If
                Next
                ' The "~" is added only when at least one marker was added. A channel numbered 5
                ' and named "M8", referenced only by linked channel 12, gives "5@[12]~M8".
                If bUse = True Then
                    Ret = Ret & "~"
                End If
                Ret = Ret & chname
            Else
                '//連動チャンネル時
                Ret = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).No & "@"

                '----- トレースフラグにてどの機能に呼ばれているかを確認する
                If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                    For i = 0 To 98
                        For j = 0 To 62
                            If GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(i) = 1 Then
                                Ret = Ret & "(" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i).No & ")"
                                bUse = True
                                Exit For
                            End If
                        Next
                    Next
                Else
                    For i = 0 To 98
                        For j = 0 To 29
                            If GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).JobUse(i) = 1 Then
                                Ret = Ret & "(" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i).No & ")"
                                bUse = True
                                Exit For
                            End If
                        Next
                    Next
                End If
                '----- チャンネル門確認
                Ret = Ret & "[" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).CH01_CHANNEL_NAME & "]"
                bMulti = True
            End If
        End If
        GetMultiChName = Ret
    End Function
    ''' <summary>
    ''' With gCHNameType set to 1 it returns GetMultiChName's full text. Otherwise it runs the same
    ''' searches only to set bUse and drops the markers, giving "5@M8" for a single channel or
    ''' "12@[X]" for a linked one.
    ''' </summary>
    Public Function GetMultiChName2(ByVal PIdx As Integer, ByVal SIdx As Integer, ByVal iIdx As Integer, ByRef bMulti As Boolean, ByRef bUse As Boolean) As String
        Dim Ret As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Idx As Integer
        Dim No As Integer
        Dim chname As String
        Dim rr As String

        If gCHNameType = 1 Then
            Ret = GetMultiChName(PIdx, SIdx, iIdx, bMulti, bUse)
        Else
            '----- コモンボックスに表示されるチャンネル名を作成する

            '//変数初期化
            bMulti = False
            bUse = False
            Idx = iIdx
            chname = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).CH01_CHANNEL_NAME
            Ret = ""
            If GL_System.Project(PIdx).Spindle(SIdx).ChUse(Idx) = 1 Then    '//使用されている
                No = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).No
                If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(Idx).iChannel = 0 Then
                    '//単独チャンネルの時
                    Ret = No.ToString & "@"

                    '----- ジョブ門チェック
                    If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                        For i = 0 To 98
                            For j = 0 To 62
                                If GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(i) = 1 Then
                                    bUse = True
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        For i = 0 To 98
                            For j = 0 To 29
                                If GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).JobUse(i) = 1 Then
                                    bUse = True
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                    '----- 連動ch門チェック
                    For i = 0 To 98
                        If GL_System.Project(PIdx).Spindle(SIdx).ChUse(i) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel = 1 Then
                            For j = 0 To 7
                                If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iStageCh(j) = No Then
                                    bUse = True
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    ' No "~" is added here, because no markers are ever added in this branch.
                    Ret = Ret & chname
                Else
                    '//連動チャンネル時
                    Ret = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).No & "@"

                    '----- トレースフラグにてどの機能に呼ばれているかを確認する
                    If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                        For i = 0 To 98
                            For j = 0 To 62
                                If GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(i) = 1 Then
                                    bUse = True
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                        For i = 0 To 98
                            For j = 0 To 29
                                If GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i).JobStep(j).JOB01_STEP01_CH = No And GL_System.Project(PIdx).Spindle(SIdx).JobUse(i) = 1 Then
                                    bUse = True
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                    '----- チャンネル門確認
                    Ret = Ret & "[" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).CH01_CHANNEL_NAME & "]"
                    bMulti = True
                End If
            End If
        End If
        GetMultiChName2 = Ret
    End Function

    ''' <summary>
    ''' True as soon as any in-use job among the 99 has, in one of its first 30 steps, a step
    ''' channel equal to iCh. Otherwise it returns False.
    ''' </summary>
    Public Function ChkJobCh(ByVal PIdx As Integer, ByVal SIdx As Integer, ByVal iCh As Integer) As Boolean
        Dim Ret As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        '//変数初期化
        Ret = False
        For i = 0 To 98
            For j = 0 To 29
                If GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i).JobStep(j).JOB01_STEP01_CH = iCh And GL_System.Project(PIdx).Spindle(SIdx).JobUse(i) = 1 Then
                    Return True
                End If
            Next
        Next
        ChkJobCh = Ret
    End Function
    ''' <summary>
    ''' Same search as ChkJobCh, run on the trace job table and its use flags. It likewise scans
    ''' steps 0 to 29 of each job.
    ''' </summary>
    Public Function ChkTraceJobCh(ByVal PIdx As Integer, ByVal SIdx As Integer, ByVal iCh As Integer) As Boolean
        Dim Ret As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        '//変数初期化
        Ret = False
        For i = 0 To 98
            For j = 0 To 29
                If GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(i).JobStep(j).JOB01_STEP01_CH = iCh And GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(i) = 1 Then
                    Return True
                End If
            Next
        Next
        ChkTraceJobCh = Ret
    End Function
    ''' <summary>
    ''' Builds the combo box text for job iIdx, reading either the trace job table or the normal job
    ''' table according to the table select flag. An unused job returns "". bMulti is never set
    ''' here.
    ''' </summary>
    Public Function GetJobChName(ByVal PIdx As Integer, ByVal SIdx As Integer, ByVal iIdx As Integer, ByRef bMulti As Boolean, ByRef bUse As Boolean) As String
        Dim Ret As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Idx As Integer
        Dim No As Integer
        Dim chname As String
        Dim rr As String

        '----- コモンボックスに表示されるチャンネル名を作成する

        '//変数初期化
        bMulti = False
        bUse = False
        Idx = iIdx
        chname = ""
        Ret = ""
        ' The table select flag picks the table once at the start. The name, the use flag and the
        ' number then all come from that same table.
        If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
            chname = GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(Idx).JOB01_JOB_NAME
            If GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(Idx) = 1 Then    '//使用されている
                No = GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(Idx).No
                '//単独チャンネルの時
                Ret = No.ToString & "@"

                '----- マルチch門チェック
                For k = 0 To 98
                    ' For every in-use job index k, the stage list of MuChPara at that same index
                    ' is searched for this job's number. Each match appends the job's own number
                    ' in brackets.
                    If GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(k) = 1 Then
                        For i = 0 To 7
                            If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(k).iStageCh(i) = No Then
                                Ret = Ret & "[" & GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(Idx).No & "]"
                                bUse = True
                                Exit For
                            End If
                        Next
                    End If
                Next
                Ret = Ret & chname
            End If
        Else
            chname = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(Idx).JOB01_JOB_NAME
            If GL_System.Project(PIdx).Spindle(SIdx).JobUse(Idx) = 1 Then    '//使用されている
                No = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(Idx).No
                '//単独チャンネルの時
                Ret = No.ToString & "@"

                '----- マルチch門チェック
                For k = 0 To 98
                    If GL_System.Project(PIdx).Spindle(SIdx).JobUse(k) = 1 Then
                        For i = 0 To 7
                            If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(k).iStageCh(i) = No Then
                                Ret = Ret & "[" & GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(Idx).No & "]"
                                bUse = True
                                Exit For
                            End If
                        Next
                    End If
                Next
                Ret = Ret & chname
            End If
        End If
        GetJobChName = Ret
    End Function
    ''' <summary>
    ''' A lighter form of GetMultiChName with no job searches. A single channel gets only linked
    ''' channel markers and a "~", and a linked channel gets "No@[name]" with bMulti True.
    ''' </summary>
    Public Function GetChName(ByVal PIdx As Integer, ByVal SIdx As Integer, ByVal iIdx As Integer, ByRef bMulti As Boolean, ByRef bUse As Boolean) As String
        '2017.3.8 数値の前だけ表示
        Dim Ret As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Idx As Integer
        Dim No As Integer
        Dim chname As String
        Dim rr As String

        '----- コモンボックスに表示されるチャンネル名を作成する

        '//変数初期化
        bMulti = False
        bUse = False
        Idx = iIdx
        chname = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).CH01_CHANNEL_NAME
        Ret = ""
        If GL_System.Project(PIdx).Spindle(SIdx).ChUse(Idx) = 1 Then    '//使用されている
            If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(Idx).iChannel = 0 Then
                '//単独チャンネルの時
                No = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).No
                Ret = No.ToString & "@"

                '----- 連動ch門チェック
                For k = 0 To 98
                    ' Unlike GetMultiChName, this scan accepts any in-use channel whose stage list
                    ' contains this channel's number, whether or not that channel is marked as
                    ' linked. Channel 5 named "M8", listed by channel 12, gives "5@[12]~M8".
                    If GL_System.Project(PIdx).Spindle(SIdx).ChUse(k) = 1 Then
                        For i = 0 To 7
                            If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(k).iStageCh(i) = No Then
                                '13.4.10
                                '連動ch番号を表示
                                Ret = Ret & "[" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(k).No & "]"
                                bUse = True
                                Exit For
                            End If
                        Next
                    End If
                Next
                If bUse = True Then
                    Ret = Ret & "~"
                End If
                Ret = Ret & chname
            Else
                '//連動チャンネル時
                No = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).No
                ' Here No is read for the linked case too, so the number prefix comes from the
                ' same channel entry as the bracketed name.
                Ret = No & "@" & "[" & GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(Idx).CH01_CHANNEL_NAME & "]"
                bMulti = True
            End If
        End If
        GetChName = Ret
    End Function

    ''' <summary>
    ''' Returns the index of the first of the ten slots whose Use is 0. If all ten are in use it
    ''' also returns 0, the same value as a free slot 0.
    ''' </summary>
    Public Function GetProjectIdx() As Integer
        Dim i As Integer
        Dim Ret As Integer
        Dim bUse As Boolean

        '----- プロジェクト名にて使用されている配列を確認する

        Ret = 0
        For i = 1 To 10
            If GL_System.Project(i - 1).Use = 0 Then
                Ret = i - 1
                Exit For
            End If
        Next

        GetProjectIdx = Ret

    End Function

    ''' <summary>
    ''' Releases the slot's tab control entry, closes its forms and reinitialises the slot in place
    ''' with its own index. It then lowers ProjectCnt without moving any other slot, so the freed
    ''' slot remains a gap between occupied ones.
    ''' </summary>
    Public Sub GL_SystemSort(ByVal Idx As Integer)
        '----- 削除された配列に上詰めする

        GL_TabCtrl(GL_System.Project(Idx).TabCtrlNo).Use = 0
        ' TabCtrlNo is read from the slot before ProjectFormClose and Init run on it.
        Call ProjectFormClose(GL_System.Project(Idx))
        GL_System.Project(Idx).Init(Idx)
        GL_System.ProjectCnt = GL_System.ProjectCnt - 1

    End Sub

    ''' <summary>
    ''' Frees a slot the same way GL_SystemSort does, then moves every later project up one place.
    ''' This keeps occupied slots packed from index 0, which assumes slots 0 to ProjectCnt-1 were
    ''' packed before the call.
    ''' </summary>
    Public Sub GL_SystemSort2(ByVal Idx As Integer)
        Dim i As Integer

        '----- 削除された配列に上詰めする

        GL_TabCtrl(GL_System.Project(Idx).TabCtrlNo).Use = 0
        Call ProjectFormClose(GL_System.Project(Idx))
        GL_System.Project(Idx).Init(Idx)

        ' Each step copies slot i into slot i-1 and reinitialises slot i with its own index. With
        ' ProjectCnt 4 and Idx 1, slot 2 moves to 1 and slot 3 moves to 2, slot 3 is left
        ' initialised and ProjectCnt becomes 3.
        For i = Idx + 1 To GL_System.ProjectCnt - 1
            GL_System.Project(i - 1) = GL_System.Project(i)
            Call GL_System.Project(i).Init(i)
        Next

        GL_System.ProjectCnt = GL_System.ProjectCnt - 1

    End Sub


End Module
