' Implements the PLC ladder form's commands, and builds the second-tier I/O assignment sheets.
' Ladder-side handlers compact, verify and convert the ladder sheet. The converted RPN command
' strings go into PrivatePlcData, which is then deep-copied to the current project spindle
' (GL_System.Project(PIdx).Spindle(SIdx)). Controller handlers read, write, start and stop the PLC
' sequence over the project port, always in the same order: confirm, lock the close button and
' buttons, open the port, CheckPortBusy, do the work, ReleasePortBusy, close the port, unlock.
' File handlers load and save the sheets and keep three change markers (ladder, comment, I/O
' assignment) that later prompts consult. The I/O tab routines fill each display sheet from its
' source sheet through FpSpread_Copy, then hide rows according to controller type and options.
#Region " Import synonyms "
Imports Enum_DialogResult = System.Windows.Forms.DialogResult

Imports STR_PLCLADDER_DATA = ZenvaLia.MdlHNRHeader.STR_PLCLADDER_DATA

Imports Enum_ControllerType = ZenvaLia.MdlHNRHeader.Enum_ControllerType
#End Region

Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

#Region " Constants "

#End Region

#Region " 変数 "

#Region " 定数、グローバル変数 "
    ''' <summary>
    ''' Extension that replaces ".hnr2b" and ".hnr2c" in the save-dialog filter built by
    ''' btnFileWrite_Click.
    ''' </summary>
    Private Shared PLC_FILE_EXTENTION As String

    ''' <summary>
    ''' Extension that replaces ".hnr2a" in that same save-dialog filter.
    ''' </summary>
    Private Shared PLC_FILE_EXTENTION_V3 As String

#End Region
#End Region

#Region " コントロール "
#End Region

#Region " 文字列を上詰と下詰のコールを挿入する "
    ''**************************************************************************************************
    ''*
    ''* [関数名]  straightenLadder
    ''*
    ''* [機能]    文字列を上詰と下詰のコールを挿入する
    ''*
    ''* [戻値]
    ''*
    ''* [備考]
    ''*
    ''**************************************************************************************************
    Private Sub straightenLadder(ByVal row As Integer, Optional ByVal redraw As Boolean = True)
        ' Works on the rung group whose key text is in column 1 of row+1. For each of its lines,
        ' it finds the first cell whose Tag is 2..6 (the parent coil). Each empty cell left of
        ' that coil is removed, and a cell is inserted just before the coil, so the contacts close
        ' up to the left while the coil column stays fixed.
        With Me.FpSpread_SheetLadder
            ' Returning here skips SuspendLayout, so there is no layout to resume.
            If .FpSpread Is Nothing Then Exit Sub

            '// ここでキーとなる Y 行を求めて、上・下に行く際に検索に利用する
            .FpSpread.SuspendLayout()
            ' Every line visited must carry this same column-1 text; the first line with different
            ' text ends the group.
            Dim keyY As String = .Cells(row + 1, 1).Text

            ' Each ladder line spans three sheet rows, so row=0 visits rows 1, 4, 7 and so on
            ' until the key changes.
            For ary1 As Integer = (row + 1) To (.Rows.Count - 2) Step 3
                If (keyY <> .Cells(ary1, 1).Text) Then
                    Exit For
                End If
                ' Lines with nothing in column 2 are left as they are.
                If String.IsNullOrEmpty(.Cells(ary1, 2).Text) Then
                    Continue For
                End If

                '// 上・下をチェックする
                Dim objTagVal As Integer = -1
                Dim CoilIdx As Integer = -1
                ' IMG_IDX_COIL_OFF serves as the last column searched. Val of a blank or missing
                ' Tag gives 0, which is outside 2..6.
                For ary2 As Integer = 3 To IMG_IDX_COIL_OFF
                    objTagVal = Val(.Cells(ary1, ary2).Tag)
                    If ((objTagVal >= 2) AndAlso (objTagVal <= 6)) Then
                        '// 親コイルを検知した場合
                        CoilIdx = ary2
                        Exit For
                    End If
                Next
                ' Rows without a parent coil are not changed.
                If (CoilIdx >= 0) Then
                    '// 親コイルの上はチェックしない
                    For ary3 As Integer = 3 To (CoilIdx - 2)
                        objTagVal = Val(.Cells(ary1, ary3).Tag)
                        ' A Tag of 0 or less (including blank) marks an empty cell to squeeze out.
                        If (objTagVal <= 0) Then
                            .ActiveRowIndex = ary1
                            .ActiveColumnIndex = ary3
                            Me.SheetLadder_RemoveCell(False)

                            .ActiveRowIndex = ary1
                            .ActiveColumnIndex = (CoilIdx - 1)
                            Me.SheetLadder_InsertCell(False)

                            ' If the line check fails, compaction of this row stops; the remaining
                            ' gaps are left in place.
                            Dim rtnState As Boolean = Me.SheetLadder_CheckLine(ary1, False)
                            If (rtnState = False) Then
                                Exit For
                            End If

                            ' The removal shifted the next cell into column ary3, so stepping back
                            ' one makes Next re-test that column. Example: gaps at columns 4 and 5
                            ' → remove at 4, the old 5 becomes 4 and is re-tested. At the last
                            ' scanned column the loop simply ends.
                            If (ary3 < (CoilIdx - 2)) Then
                                ary3 -= 1
                            Else
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next

            ' With redraw False the spread stays suspended; the caller must call ResumeLayout
            ' itself.
            If (redraw = True) Then
                .FpSpread.ResumeLayout(True)
            End If
        End With
    End Sub
#End Region

#Region " ラダー図、コメント、I/O割当すべてOK? "
    ''' <summary>
    ''' After confirmation, sequence numbering runs first, and btnVerify_Proc runs only if it
    ''' returns above 0 (AndAlso). Success clears the three change markers. Failure sets them all
    ''' back to 1, whichever check failed.
    ''' </summary>
    Private Sub btnVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If (gMsgOut(122, "") = MsgBoxResult.Yes) Then
            Call AllButtonEnabled(False)

            If ((SheetLadder_SeqNumbering(False) > 0) AndAlso btnVerify_Proc(False)) Then
                ' When GL_CloseFlag is set, the result messages are suppressed.
                If (MdlHNRHeader.GL_CloseFlag = False) Then
                    gMsgOut(123, "")
                End If

                LadderChanged(0)
                CommentChanged(0)
                IoAssignChanged(0)
            Else
                ' Numbering is run again here to tell which check failed: below 1 means the ladder
                ' itself failed; otherwise btnVerify_Proc did.
                If (SheetLadder_SeqNumbering(False) < 1) Then
                    ''// ラダー図の検証エラー
                    Dim rtn As ArrayList = readLadderCommand(False)
                    If (Not (rtn Is Nothing)) Then
                        If (rtn.Count = 0) Then
                            gMsgOut(123, "")
                        Else
                            If (gMsgOut(194, "") = MsgBoxResult.Yes) Then
                                If (Not (rtn Is Nothing)) Then
                                    ' Both the ladder and assigned sheets are cleared before
                                    ' recoverLadderCommand repopulates them from the list.
                                    SheetLadder_Init()
                                    SheetAssigned_Init()
                                    recoverLadderCommand(rtn)
                                End If
                            End If
                        End If
                    End If
                Else
                    ''// ディバイスO.F.Fエラー
                    If (MdlHNRHeader.GL_CloseFlag = False) Then
                        gMsgOut(124, "")    '// ベリファイ実行の場合
                    End If
                End If

                LadderChanged(1)   '// エラーの場合、強制的に有効にする
                CommentChanged(1)   '// エラーの場合、強制的に有効にする
                IoAssignChanged(1)   '// エラーの場合、強制的に有効にする
            End If

            Call AllButtonEnabled(True)
        End If

    End Sub
#End Region

#Region " PLCラダー CRUステップに反映 "
    ''' <summary>
    ''' Converts the edited ladder into controller command strings. Comments and ladder are saved
    ''' into PrivatePlcData with an empty path, PlcLadderCommand is rebuilt from scratch, and the
    ''' result is copied to the project spindle before btnOK_Proc runs. If SheetLadder_CheckAll
    ''' fails, nothing is saved.
    ''' </summary>
    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CodeType As Integer
        Dim ln As Integer

        If (gMsgOut(106, "") <> MsgBoxResult.Yes) Then
            Exit Sub
        End If

        '// 非対応のラダー図は、エラーで変換中止
        If (SheetLadder_CheckAll() = False) Then
            Exit Sub
        End If

        Call AllButtonEnabled(False)

        ''// コメント
        SheetCmt_Save(PrivatePlcData, "")

        ' Only PlcLadderCommand is rebuilt below; the rest of PrivatePlcData from these saves is
        ' kept.
        SheetLadder_Save(PrivatePlcData, "")

        ''// プログラムデータを保存しておく必要があるため
        ''//  ラダー図だけを書き換える
        PrivatePlcData.PlcLadderCommand.Clear()
        With FpSpread_SheetLadder
            Dim s_RunCmdNew As String
            ' Rows 1, 4, 7 and so on are the first rows of each three-row ladder line.
            For iY As Integer = 1 To (.RowCount - 1) Step 3
                If (Not (.Cells(iY, IMG_IDX_COIL_OFF).Tag Is Nothing)) Then
                    CodeType = CInt(.Cells(iY, IMG_IDX_COIL_OFF).Tag)
                    ' Only code types from IMG_IDX_COIL_OFF through IMG_IDX_TIMER_ON produce a
                    ' command; any other Tag skips the line.
                    If ((CodeType < IMG_IDX_COIL_OFF) Or (CodeType > IMG_IDX_TIMER_ON)) Then
                        Continue For
                    End If

                    s_RunCmdNew = SheetLadder_MakeRpnStringMultiLine(iY)
                    ' Lines whose RPN string comes back empty add no entry.
                    If (s_RunCmdNew.Length > 0) Then
                        PrivatePlcData.PlcLadderCommand.Add(s_RunCmdNew)
                    End If
                End If
            Next iY
        End With

        ''// ---

        GL_System.Project(PIdx).Spindle(SIdx).PlcData = PrivatePlcData.DeepCopy
        ' Setting LadderImageUpdate to 1 on the project copy makes btnRead_Click ask before
        ' overwriting, even when no sheet edit is pending.
        GL_System.Project(PIdx).Spindle(SIdx).PlcData.LadderImageUpdate = 1

        Call AllButtonEnabled(True)

        ' The scroll position is captured before btnOK_Proc and restored after it. CodeType is
        ' reused here to hold the left column.
        ln = FpSpreadLadder.GetViewportTopRow(0)
        CodeType = FpSpreadLadder.GetViewportLeftColumn(0)

        Me.btnOK_Proc(sender, e, True)

        FpSpreadLadder.SetViewportTopRow(0, ln)
        FpSpreadLadder.SetViewportLeftColumn(0, CodeType)
    End Sub
#End Region

#Region " RAMにあるPLCデータ呼び出し "

    ''//********************************************************************************
    ''// RAMにあるPLCデータ呼び出し
    ''//********************************************************************************
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnRead.Click

        ' Sheet edits, or any nonzero update marker on the project's PLC data or I/O assignment,
        ' require the user to confirm discarding them; declining aborts before the port is
        ' touched.
        If (SheetLdrChangedFlag = True _
                    Or SheetCmtChangedFlag = True _
                        Or SheetIoAChangedFlag = True) Then
            If (gMsgOut(44, "") <> MsgBoxResult.Yes) Then
                Exit Sub
            End If
        Else
            If _
            ((GL_System.Project(PIdx).Spindle(SIdx).PlcData.LadderImageUpdate <> 0) _
                Or (GL_System.Project(PIdx).Spindle(SIdx).PlcData.CommentUpdate <> 0) _
                    Or (GL_System.Project(PIdx).Spindle(SIdx).IOAssign.Update <> 0)) _
                    Then
                If (gMsgOut(44, "") <> MsgBoxResult.Yes) Then
                    Exit Sub
                End If
            End If
        End If

        ' Keeps the form from being closed while the port is in use.
        DisableCloseButton = True

        Call AllButtonEnabled(False)

        Call ProgressBar_Enable(True, 1)

        ' If the port does not open, nothing is read and the form is only unlocked again. The
        ' busy-check tag is "frmPlcLadder_6" plus the two-digit spindle index, e.g. SIdx 3 →
        ' "frmPlcLadder_603".
        If (ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False)) Then

            '//２重書き込みエラー（チェックに引っかかった！）
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_6" & SIdx.ToString("00"))
            LabelMoniCol.StartBlink()

            ''// PLC 制御データ.. & ファイル保存
            LoadPlcData(GL_System.Project(PIdx).Spindle(0).pMbHnr, _
                            GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)

            '//ポートビジー解除
            Call ReleasePortBusy(GL_System.Project(PIdx), 0)

            ' The busy mark is released before the port is closed, matching the order used by
            ' every port handler here.
            ProjectPortClose(GL_System.Project(PIdx), 0, True)

            LabelMoniCol.StopBlink()

            ' An empty file name makes the form re-initialise from the data just read rather than
            ' from a file.
            Call frmPlcLadder_ShowInit("", False)

        End If

        DisableCloseButton = False

        Call ProgressBar_Enable(False, 0)

        Call AllButtonEnabled(True)

    End Sub
#End Region

#Region " HNR制御へ書き込み "

    ''' <summary>
    ''' Write runs three controller steps in sequence, each gating the next. Loading the ladder area
    ''' and stopping the sequence return 1 on success. SavePlcData returns 0 on success. Each
    ''' failure shows a message, re-enables btnWrite, and logs or reports the failing step.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnWrite.Click
        Dim rtn As MsgBoxResult
        Dim rtnState As Integer

        If (gMsgOut(102, "") <> MsgBoxResult.Yes) Then
            Exit Sub
        End If

        DisableCloseButton = True

        Call AllButtonEnabled(False)

        Call ProgressBar_Enable(True, 1)

        If (ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False)) Then

            '//２重書き込みエラー（チェックに引っかかった！）
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_7" & SIdx.ToString("00"))
            LabelMoniCol.StartBlink()

            ''// ハンディ制御データ変換時のサンプルを基にPLC制御手順を追加
            With Me
                ''//--- リクエスト
                '// --- プラグラム信号 (COIL_SQ_STOP = ON : コモンコマンドスタック捨てる)
                hnrPLC = New Hnr2K.mbPlcLadder(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                ' The controller object is created fresh on each handler call, using spindle 0's
                ' pMbHnr and the spindle's S_PRM_CODE_ADDRESS.
                rtnState = hnrPLC.LoadPlcLadderArea( _
                            GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                If (rtnState = 1) Then
                    rtnState = hnrPLC.StopPlcSequence( _
                            GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    If (rtnState = 1) Then
                        '// PLC 制御データ.. & ファイル保存
                        rtnState = Me.SavePlcData(GL_System.Project(PIdx).Spindle(0).pMbHnr, _
                                        GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                        ' Unlike the hnrPLC calls, SavePlcData signals success with 0.
                        If (rtnState = 0) Then
                            Call Me.LadderChanged(False)
                            Call Me.CommentChanged(False)
                            Call Me.IoAssignChanged(False)

                            gMsgOut(108, "")
                        Else
                            .btnWrite.Enabled = True
                        End If

                        ' Only the failed-save branch sets btnWrite.Enabled to True here, so a
                        ' failed save skips the restart prompt.
                        If (.btnWrite.Enabled = False) Then
                            rtn = gMsgOut(107, "")
                            If (rtn = MsgBoxResult.Yes) Then
                                '// プラグラム信号解除
                                rtnState = hnrPLC.StartPlcSequence( _
                                                    GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                                ' The StartPlcSequence result goes to PortError along with the
                                ' code address and project name.
                                PortError(rtnState, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                            End If
                        End If
                    Else
                        ' A failed stop is logged with the "COIL_SQ_STOP" label.
                        gMsgOut(8, "")
                        .btnWrite.Enabled = True
                        gOutPutLog("mbPlcLadder", "StopPlcSequence", "COIL_SQ_STOP")
                    End If
                Else
                    ' A failed ladder-area load is logged under the StopPlcSequence name with the
                    ' "COIL_READ_MANAGEMENT_AREA" label.
                    gMsgOut(8, "")
                    .btnWrite.Enabled = True
                    gOutPutLog("mbPlcLadder", "StopPlcSequence", "COIL_READ_MANAGEMENT_AREA")
                End If
            End With

            '//ポートビジー解除
            Call ReleasePortBusy(GL_System.Project(PIdx), 0)

            ProjectPortClose(GL_System.Project(PIdx), 0, True)

            LabelMoniCol.StopBlink()

        Else
            ' When the port cannot be opened, none of the controller steps run.
            gMsgOut(109, "")
            btnWrite.Enabled = True
        End If

        DisableCloseButton = False

        Call ProgressBar_Enable(False, 0)

        Call AllButtonEnabled(True)

    End Sub
#End Region

#Region " プログラム実行 "
    ''' <summary>
    ''' The StartPlcSequence result is not checked. The status shown afterwards is the only
    ''' feedback.
    ''' </summary>
    Private Sub btnPlcStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnPlcStart.Click

        If (gMsgOut(103, "") <> MsgBoxResult.Yes) Then
            Exit Sub
        End If

        DisableCloseButton = True

        Call AllButtonEnabled(False)

        If (ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False)) Then

            '//２重書き込みエラー（チェックに引っかかった！）
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_8" & SIdx.ToString("00"))
            LabelMoniCol.StartBlink()

            '//==============================
            ''// プログラム信号 ON
            hnrPLC = New Hnr2K.mbPlcLadder(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            hnrPLC.StartPlcSequence(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)

            ' The UI thread blocks for 2000 ms before the status is shown, so the form does not
            ' respond during that pause.
            System.Threading.Thread.Sleep(2000)

            ''// プログラムステータス表示
            SequenceStatus_Show(True)
            '//==============================

            '//ポートビジー解除
            Call ReleasePortBusy(GL_System.Project(PIdx), 0)

            ProjectPortClose(GL_System.Project(PIdx), 0, True)

            LabelMoniCol.StopBlink()

        End If

        DisableCloseButton = False

        Call AllButtonEnabled(True)

    End Sub
#End Region

#Region " プログラム停止 "
    ''' <summary>
    ''' Mirrors btnPlcStart_Click with StopPlcSequence and its own busy-check tag prefix
    ''' "frmPlcLadder_9".
    ''' </summary>
    Private Sub btnPlcStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnPlcStop.Click

        If (gMsgOut(104, "") <> MsgBoxResult.Yes) Then
            Exit Sub
        End If

        DisableCloseButton = True

        Call AllButtonEnabled(False)

        If (ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False)) Then

            '//２重書き込みエラー（チェックに引っかかった！）
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_9" & SIdx.ToString("00"))
            LabelMoniCol.StartBlink()

            '//==============================
            ''// プログラム信号 OFF
            hnrPLC = New Hnr2K.mbPlcLadder(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            hnrPLC.StopPlcSequence(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)

            ' The same 2000 ms blocking pause happens before the status display.
            System.Threading.Thread.Sleep(2000)

            ''// プログラムステータス表示
            SequenceStatus_Show(True)
            '//==============================

            '//ポートビジー解除
            Call ReleasePortBusy(GL_System.Project(PIdx), 0)

            ProjectPortClose(GL_System.Project(PIdx), 0, True)

            LabelMoniCol.StopBlink()

        End If

        DisableCloseButton = False

        Call AllButtonEnabled(True)

    End Sub
#End Region

#Region " プログラム参照 "

    ''' <summary>
    ''' The project's current ladder file path is the dialog's starting name. Unlike btnRead_Click,
    ''' only the sheet change flags trigger the discard prompt here.
    ''' </summary>
    Private Sub btnFileRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles btnFileRead.Click
        Dim FileName_hnr2pl As String

        With GL_System.Project(PIdx)
            FileName_hnr2pl = .iniFile.FILE_PLCLADDER
        End With

        ' Ladder, comment and I/O assignment edits trigger the discard prompt here.
        If (SheetLdrChangedFlag Or SheetCmtChangedFlag Or SheetIoAChangedFlag) Then
            If (gMsgOut(44, "") <> MsgBoxResult.Yes) Then
                Exit Sub
            End If
        End If

        gMsgOut(105, "")        ''// PLCプログラム（ラダー図）

        ' Any result other than 1 from the dialog counts as cancel; the project path then stays
        ' unchanged.
        If (OpenFileNameSelect(Me, gCommonMsgData(16), FileName_hnr2pl, GL_StartIni.FILE_PLCLADDER) <> 1) Then
            Exit Sub
        End If

        ''// プロジェクトに反映 (変更を読ませる為に必要)

        With GL_System.Project(PIdx)
            ' The chosen path is stored before frmPlcLadder_ShowInit reads it.
            .iniFile.FILE_PLCLADDER = FileName_hnr2pl
        End With

        Call ProgressBar_Enable(True, 2)

        Call AllButtonEnabled(False)

        Call frmPlcLadder_ShowInit(FileName_hnr2pl, False)

        ' A freshly loaded file has not been sent to the controller, so all three markers are
        ' forced on.
        LadderChanged(True)     '// 内部的に"変更あり"にする
        CommentChanged(True)     '// 内部的に"変更あり"にする
        IoAssignChanged(True)     '// 内部的に"変更あり"にする

        Call AllButtonEnabled(True)

        ' Monitoring stays disabled after a file load.
        btnMonStart.Enabled = False

        Call ProgressBar_Enable(False, 0)

        gMsgOut(120, "")            ''// "完了しました"

        ''// --- END ---

    End Sub
#End Region

#Region " ファイル保存 "
    ''' <summary>
    ''' The save-dialog filter is derived from GL_StartIni.FILE_FILEDIRECTORY: extensions are
    ''' swapped and "*INIT*" is replaced by the project name. The default name is "*INIT*.*" in the
    ''' folder of the current ladder file.
    ''' </summary>
    Private Sub btnFileWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles btnFileWrite.Click
        Dim fileType As String
        Dim GL_StartFile_FILEDIRECTORY As String

        GL_StartFile_FILEDIRECTORY = GL_StartIni.FILE_FILEDIRECTORY

        fileType = GL_StartFile_FILEDIRECTORY
        ' ".hnr2a" maps to the V3 extension; ".hnr2b" and ".hnr2c" both map to PLC_FILE_EXTENTION.
        fileType = fileType.Replace(".hnr2a", PLC_FILE_EXTENTION_V3)
        fileType = fileType.Replace(".hnr2b", PLC_FILE_EXTENTION)
        fileType = fileType.Replace(".hnr2c", PLC_FILE_EXTENTION)
        fileType = fileType.Replace("*INIT*", GL_System.Project(PIdx).Name)

        '//PLC制御ディレクトリがなかった場合、プロジェクトディレクトリのフルパスを加えてPLC制御ディレクトリとする
        Dim fileDef As String
        Dim vDir As String

        vDir = IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_PLCLADDER)
        ' GetDirectoryName returns no trailing backslash, so one is added before the file pattern
        ' is appended. Example: "C:\Plc\a.x" → "C:\Plc\" + "*INIT*.*".
        If (Microsoft.VisualBasic.Right(vDir, 1) <> "\") Then
            vDir = vDir & "\"
        End If
        fileDef = vDir & "*INIT*.*"

        ' After a result of 1, fileDef is used as the chosen path for the project, the start-up
        ' default and all four saves.
        If (SaveFileNameSelect(Me, gCommonMsgData(27), fileDef, fileType) <> 1) Then
            '// キャンセルされた場合
            Exit Sub
        End If

        '//ユーザ選択フォルダ
        GL_System.Project(PIdx).iniFile.FILE_PLCLADDER = fileDef
        '//デフォルトフォルダ
        GL_StartIni.FILE_PLCLADDER = GL_System.Project(PIdx).iniFile.FILE_PLCLADDER

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With Me
            ' btnWrite's state is captured before locking and put back after unlocking, so saving
            ' to file does not change whether writing is offered.
            Dim sflag As Boolean = .btnWrite.Enabled

            '// --- ボタンロック ---
            Call .AllButtonEnabled(False)

            ' The I/O assignment, timer set values, comments and ladder all go to the same path,
            ' in this order.
            Call SheetIOAssign_Save(fileDef)
            Call SavePlcTimerSetVal(PrivatePlcData, fileDef)
            Call SheetCmt_Save(PrivatePlcData, fileDef)
            Call SheetLadder_Save(PrivatePlcData, fileDef)

            '// --- ボタンアンロック ---
            Call .AllButtonEnabled(True)

            .btnWrite.Enabled = sflag
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

#Region " 印刷 "
    ''' <summary>
    ''' Aborts with a message when the new PrintDocument's settings do not report the default
    ''' printer. Otherwise it prints the ladder through PrintPlcLadder and then prints the Temp file
    ''' Print_PLCRadder.dat at gPLCLadderPageScale.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim printDoc As New System.Drawing.Printing.PrintDocument
        Dim bret As Boolean
        Dim PrintTempFile As String

        If (printDoc.PrinterSettings.IsDefaultPrinter = False) Then
            gMsgOut(48, "")     '// 既定のプリンターを設定？
            Exit Sub
        End If

        bret = PrintPlcLadder()     '// PLCラダー図印刷

        If (bret = True) Then

            PrintTempFile = GetBRIRITECSystemPath("\Temp") & "\Print_PLCRadder.dat"

            MdlHNRPrn.PrintOutMultiYoko(PrintTempFile, gPLCLadderPageScale)
        Else
            gMsgOut(31, "")     '// "エラーが発生した為、印刷ができませんでした"
        End If

    End Sub
#End Region

#Region " シートのコピー "
    ''' <summary>
    ''' Copies cell values, tags and any non-empty back or fore colors, row by row, from srcSheet
    ''' starting at startRow into dstSheet starting at row offset. Columns are bounded by the
    ''' destination's column count, and copying stops when the destination runs out of rows.
    ''' </summary>
    Private Sub FpSpread_Copy(ByVal srcSheet As FarPoint.Win.Spread.SheetView, _
                                    ByVal dstSheet As FarPoint.Win.Spread.SheetView, _
                                        Optional ByVal startRow As Integer = 0, _
                                            Optional ByVal rCount As Integer = -1, _
                                                   Optional ByVal offset As Integer = 0)

        Dim tRowCount As Integer
        Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim tStyInf As FarPoint.Win.Spread.StyleInfo
        Dim toskup As Boolean

        Dim iR As Integer
        Dim iC As Integer

        With dstSheet
            dataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            styleModel = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
            tStyInf = Nothing

            ' rCount -1 takes the destination's row count. Example: startRow 0 with 70 destination
            ' rows copies source rows 0..69.
            tRowCount = IIf((rCount = -1), .RowCount, rCount)

            For iR = startRow To ((startRow + tRowCount) - 1)
                ' offset walks the destination rows; reaching dstSheet.RowCount ends the copy even
                ' if source rows remain.
                If (offset >= .RowCount) Then
                    Exit For
                End If

                For iC = 0 To (dstSheet.ColumnCount - 1)
                    dataModel.SetValue(offset, iC, srcSheet.Cells(iR, iC).Value)
                    dataModel.SetTag(offset, iC, srcSheet.Cells(iR, iC).Tag)

                    toskup = False
                    ' The destination's composite style is read, and a direct style is written
                    ' only when a color actually differs.
                    tStyInf = styleModel.GetCompositeInfo(offset, iC, 0, Nothing)
                    ' An empty source color leaves the destination's color untouched.
                    If (Not srcSheet.Cells(iR, iC).BackColor.IsEmpty) Then
                        If (tStyInf.BackColor <> srcSheet.Cells(iR, iC).BackColor) Then
                            tStyInf.BackColor = srcSheet.Cells(iR, iC).BackColor
                            toskup = True
                        End If
                    End If
                    If (Not srcSheet.Cells(iR, iC).ForeColor.IsEmpty) Then
                        If (tStyInf.ForeColor <> srcSheet.Cells(iR, iC).ForeColor) Then
                            tStyInf.ForeColor = srcSheet.Cells(iR, iC).ForeColor
                            toskup = True
                        End If
                    End If

                    If (toskup = True) Then
                        styleModel.SetDirectInfo(offset, iC, tStyInf)
                    End If

                Next
                offset += 1
            Next
        End With
    End Sub
#End Region

#Region " I/O割当 ２段目タブのシート作成 & 表示 "
    ''' <summary>
    ''' initial False keeps the assigned sheets' current rows. In both cases they are re-sorted and
    ''' the four I/O sheets are rebuilt.
    ''' </summary>
    Private Sub SheetTab2_ShowAll(Optional ByVal initial As Boolean = True)
        If (initial) Then
            Call SheetAssigned_Init()
        End If
        SheetAssigned_Show(True)

        Call SheetExtIoOut_Show()
        Call SheetExtIoInp_Show()
        Call SheetIntIoOut_Show()
        Call SheetIntIoInp_Show()
    End Sub
#End Region

#Region " I/O割当 2段目 "
    ''' <summary>
    ''' For both assigned sheets, applies single selection and then shrinks the sheet to zero rows
    ''' and back to its original count, resetting its rows.
    ''' </summary>
    Private Sub SheetAssigned_Init()
        For Each asignedSheet As FarPoint.Win.Spread.SheetView In _
            {Me.FpSpread_AssignedOut, Me.FpSpread_AssignedInp}
            With asignedSheet
                SheetTab2_SetCommon(asignedSheet)
                Dim tmpC As Integer = .RowCount
                .RowCount = 0
                .RowCount = tmpC
            End With
        Next
    End Sub

    ''' <summary>
    ''' Sorts every row of both assigned sheets ascending by column 0. redraw controls whether
    ''' layout is suspended and resumed as a pair.
    ''' </summary>
    Private Sub SheetAssigned_Show(Optional ByVal redraw As Boolean = True)
        For Each asignedSheet As FarPoint.Win.Spread.SheetView In _
            {Me.FpSpread_AssignedOut, Me.FpSpread_AssignedInp}

            With asignedSheet
                If redraw Then
                    asignedSheet.FpSpread.SuspendLayout()
                End If

                Dim fpSortInfo(0) As FarPoint.Win.Spread.SortInfo
                fpSortInfo(0) = New FarPoint.Win.Spread.SortInfo( _
                        0, True)

                ' The arguments cover rows 0..RowCount-1 and all columns, sorted by rows, with
                ' column 0 ascending as the only key.
                .SortRange(0, 0, .RowCount, .ColumnCount, True, _
                    fpSortInfo)

                If redraw Then
                    asignedSheet.FpSpread.ResumeLayout(True)
                End If
            End With
        Next
    End Sub
#End Region

#Region " I/O割当 2段目 - 外部出力のシート作成 & 表示 "
    ''' <summary>
    ''' Builds the external output sheet as a copy of FpSpread_SheetOUT. Group header texts are
    ''' copied at rows 0, 16, 18, 34, 40 and 64. Copied first-column cells that cannot take focus
    ''' are shown in blue and made focusable. With a Handy2000CordLess controller only rows 0..15
    ''' stay visible.
    ''' </summary>
    Private Sub SheetExtIoOut_Show()

        Me.FpSpreadExtIoOut.SuspendLayout()
        SheetTab2_SetCommon(Me.FpSpread_ExtIoOut)

        With Me.FpSpread_ExtIoOut
            Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = _
                CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)

            With .Columns.Get(0)
                .Width = 205 '20120928 PLC画面項目サイズ変更
            End With
            .RowHeader.Cells(0, 0).Text = Me.FpSpread_SheetOUT.RowHeader.Cells(0, 0).Text
            .RowHeader.Cells(16, 0).Text = Me.FpSpread_SheetOUT.RowHeader.Cells(16, 0).Text
            .RowHeader.Cells(18, 0).Text = Me.FpSpread_SheetOUT.RowHeader.Cells(18, 0).Text
            .RowHeader.Cells(34, 0).Text = Me.FpSpread_SheetOUT.RowHeader.Cells(34, 0).Text
            .RowHeader.Cells(40, 0).Text = Me.FpSpread_SheetOUT.RowHeader.Cells(40, 0).Text
            .RowHeader.Cells(64, 0).Text = Me.FpSpread_SheetOUT.RowHeader.Cells(64, 0).Text

            ' Row counts are matched first, because FpSpread_Copy uses the destination's RowCount
            ' as both its row count and its stop limit.
            .RowCount = Me.FpSpread_SheetOUT.RowCount

            Call FpSpread_Copy(Me.FpSpread_SheetOUT, Me.FpSpread_ExtIoOut)

            Dim tStyInf As FarPoint.Win.Spread.StyleInfo = Nothing
            For iR As Integer = 0 To (.RowCount - 1)
                ' Cells that cannot take focus after copying get blue text and become focusable on
                ' this sheet.
                If (.Cells(iR, 0).CanFocus = False) Then
                    tStyInf = styleModel.GetCompositeInfo(iR, 0, 0, Nothing)
                    tStyInf.ForeColor = Drawing.Color.Blue
                    tStyInf.CanFocus = True
                    styleModel.SetDirectInfo(iR, 0, tStyInf)
                End If
            Next

            ' From row 16 onward, rows are hidden for the cordless controller.
            If (MdlHNRHeader.GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess) Then
                For iAdd As Integer = 16 To (.RowCount - 1)
                    .Rows(iAdd).Visible = False
                Next
            End If
        End With

        Me.FpSpreadExtIoOut.ResumeLayout(True)

    End Sub
#End Region

#Region " I/O割当 2段目 - 外部入力のシート作成 & 表示 "
    ''' <summary>
    ''' Same construction as SheetExtIoOut_Show, but from FpSpread_SheetIN, with header texts at
    ''' rows 0, 16, 20, 36, 42 and 66.
    ''' </summary>
    Private Sub SheetExtIoInp_Show()

        Me.FpSpreadExtIoInp.SuspendLayout()
        SheetTab2_SetCommon(Me.FpSpread_ExtIoInp)

        With Me.FpSpread_ExtIoInp
            Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = _
                CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)

            With .Columns.Get(0)
                .Width = 205
            End With

            .RowHeader.Cells(0, 0).Text = Me.FpSpread_SheetIN.RowHeader.Cells(0, 0).Text
            .RowHeader.Cells(16, 0).Text = Me.FpSpread_SheetIN.RowHeader.Cells(16, 0).Text
            .RowHeader.Cells(20, 0).Text = Me.FpSpread_SheetIN.RowHeader.Cells(20, 0).Text

            .RowHeader.Cells(36, 0).Text = Me.FpSpread_SheetIN.RowHeader.Cells(36, 0).Text
            .RowHeader.Cells(42, 0).Text = Me.FpSpread_SheetIN.RowHeader.Cells(42, 0).Text '20120928 PLC画面項目サイズ変更
            .RowHeader.Cells(66, 0).Text = Me.FpSpread_SheetIN.RowHeader.Cells(66, 0).Text

            .RowCount = Me.FpSpread_SheetIN.RowCount

            Call FpSpread_Copy(Me.FpSpread_SheetIN, Me.FpSpread_ExtIoInp)

            Dim tStyInf As FarPoint.Win.Spread.StyleInfo = Nothing
            For iR As Integer = 0 To (.RowCount - 1)
                If (.Cells(iR, 0).CanFocus = False) Then
                    tStyInf = styleModel.GetCompositeInfo(iR, 0, 0, Nothing)
                    tStyInf.ForeColor = Drawing.Color.Blue
                    tStyInf.CanFocus = True
                    styleModel.SetDirectInfo(iR, 0, tStyInf)
                End If
            Next

            If (MdlHNRHeader.GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess) Then
                For iAdd As Integer = 16 To (.RowCount - 1)
                    .Rows(iAdd).Visible = False
                Next
            End If
        End With

        Me.FpSpreadExtIoInp.ResumeLayout(True)

    End Sub
#End Region

#Region " I/O割当 2段目 - 内部出力のシート作成 & 表示 "
    ''' <summary>
    ''' Copies FpSpread_SheetOUTIO, then sets row visibility in three bands: 235..239, 240..248, and
    ''' 249 to the end. The sheet must have at least 249 rows for these indexes.
    ''' </summary>
    Private Sub SheetIntIoOut_Show()

        Me.FpSpreadIntIoOut.SuspendLayout()
        SheetTab2_SetCommon(Me.FpSpread_IntIoOut)

        With Me.FpSpread_IntIoOut
            .RowCount = Me.FpSpread_SheetOUTIO.RowCount
            Call FpSpread_Copy(Me.FpSpread_SheetOUTIO, Me.FpSpread_IntIoOut)

            ' Rows 235..239 show only for a Handy2000CordLess controller.
            If (MdlHNRHeader.GL_System.Project(PIdx).ControllerType <> Enum_ControllerType.Handy2000CordLess) Then
                For iX As Integer = 235 To 239
                    .Rows(iX).Visible = False
                Next
            End If

            ' Despite its name, isHandyCoordless is set only from the torque-inspection mode
            ' together with the isLiteMoreVer14 result. It decides rows 240..248.
            Dim isHandyCoordless As Boolean = False
            With Models.ModelFunctionLimit.GetInstance()
                If .ModeInspectionTorque AndAlso isLiteMoreVer14(MdlHNRHeader.GL_System.Project(PIdx), 0, "") Then
                    isHandyCoordless = True
                End If
            End With

            For iX As Integer = 240 To 248
                .Rows(iX).Visible = isHandyCoordless
            Next

            For iAdd As Integer = 249 To (.RowCount - 1)
                ' Rows 249 onward show only when spindle 0's SocketTraySel is 1 and the project
                ' reports a socket tray available. The same test is re-evaluated for every row.
                If (MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).SocketTraySetupData.SocketTraySel = 1 _
                        And MdlHNRHeader.GL_System.Project(PIdx).IsSocketTrayAvailable) Then
                    .Rows(iAdd).Visible = True
                Else
                    .Rows(iAdd).Visible = False
                End If

            Next

        End With

        Me.FpSpreadIntIoOut.ResumeLayout(True)

    End Sub
#End Region

#Region " I/O割当 2段目 - 内部入力のシート作成 & 表示 "
    ''' <summary>
    ''' Copies FpSpread_SheetINIO and shows row 183 only under the same socket-tray condition used
    ''' for the internal output sheet.
    ''' </summary>
    Private Sub SheetIntIoInp_Show()

        Me.FpSpreadIntIoInp.SuspendLayout()
        SheetTab2_SetCommon(Me.FpSpread_IntIoInp)

        With Me.FpSpread_IntIoInp
            .RowCount = Me.FpSpread_SheetINIO.RowCount
            Call FpSpread_Copy(Me.FpSpread_SheetINIO, Me.FpSpread_IntIoInp)

            If (MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).SocketTraySetupData.SocketTraySel = 1 _
                    And MdlHNRHeader.GL_System.Project(PIdx).IsSocketTrayAvailable) Then
                .Rows(183).Visible = True
            Else
                .Rows(183).Visible = False
            End If

        End With

        Me.FpSpreadIntIoInp.ResumeLayout(True)

    End Sub
#End Region

#Region " I/O割当 2段目 - 共通設定 "
    ''' <summary>
    ''' Every second-tier sheet passes through here, from its Show or Init routine, before its
    ''' content is filled.
    ''' </summary>
    Private Sub SheetTab2_SetCommon(ByVal targetSheet As FarPoint.Win.Spread.SheetView)
        With targetSheet
            '//４段目用のタブ画面からセルが選択できてしまう
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

        End With
    End Sub
#End Region

End Class
