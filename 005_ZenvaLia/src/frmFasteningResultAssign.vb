' Edits which fastening result item is assigned to each signal, using four FarPoint Spread sheets.
' IN1 and OUT1 list only the items whose HistUse flag is set, and IN2 and OUT2 show the index
' order. PushResultAssign sorts a source assignment into display order and builds the signal
' tables. resultAssignPut fills the sheets from those tables, and the arrow buttons and double
' clicks move rows between OUT1 and IN1 while keeping tblIn1 and tblOut1 in step. OK reads the
' tables back with resultAssignGet, merges them into the spindle with PopResultAssign, copies the
' result to every other spindle and, unless PFileName is "2", writes it to the controller.
' OperationFlag and the _Edit flag track unsaved moves, and FormClosing checks them.
Imports Hnr2K
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlCommon
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ZenvaLia.Models


Public Class frmFasteningResultAssign

    ''' <summary>
    ''' PIdx and SIdx pick the project and spindle in GL_System that every handler here reads and
    ''' writes.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer
    ''' <summary>
    ''' Sizes every per-item array and bounds every loop over items and over the IN2/OUT2 rows.
    ''' </summary>
    Private _RESULTASSIGNCNTMAX As Integer

    ''' <summary>
    ''' hd(0) is the text shown in an IN1 row that has no signal assigned.
    ''' </summary>
    Private hd() As String 'tab 1 show header
    ''' <summary>
    ''' hd2(0) fills an empty IN2 row, hd2(1) fills an OUT2 row whose index is taken, and hd2(2 + k)
    ''' is the label for index k + 1.
    ''' </summary>
    Private hd2() As String 'tab 2 show header

    ''' <summary>
    ''' tblIn1(j) holds the 1-based signal number assigned to list row j, or 0 when there is none;
    ''' tblOut1(j) is True while row j can still be moved from OUT1.
    ''' </summary>
    Private tblIn1() As Integer
    Private tblOut1() As Boolean

    ''' <summary>
    ''' tblIn2(i) mirrors IndexA(i); tblOut2(k) turns False once index k + 1 appears in tblIn2.
    ''' </summary>
    Private tblIn2() As Integer
    Private tblOut2() As Boolean
    ''' <summary>
    ''' Set to 1 by either move button and reset to 0 by OK; a value of 1 makes FormClosing ask
    ''' before discarding changes.
    ''' </summary>
    Private OperationFlag As Integer

    ''' <summary>
    ''' Count of items with HistUse set, which is also the row count of IN1 and OUT1.
    ''' </summary>
    Private nUseSignals As Integer
    Private tblSignalNo() As Integer 'リストの入力インデックスから結果アサインメント番号へのテーブル
    ''' <summary>
    ''' Maps a list row to its 1-based display slot; resultAssignGet uses it to find which DataA
    ''' entry the row writes back to.
    ''' </summary>
    Private tblSignalIndex() As Integer

    ''' <summary>
    ''' Working copies in display order, filled by PushResultAssign and written back on OK.
    ''' </summary>
    Private myRA As STR_RESULTASSIGN
    Private myRAI As STR_RESULTASSIGNINFO
    ''' <summary>
    ''' myTblSignalNo(i) is the 1-based source position whose IndexA equals i + 1, or 0 when no
    ''' source entry has that index.
    ''' </summary>
    Private myTblSignalNo() As Integer
    Private myTblSignalIndex() As Integer
    Private _fm As clsFormOption

    Private _ModelFunctionLimit As ModelFunctionLimit

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmFasteningResultAssign_Load
    End Sub

    ''' <summary>
    ''' Sorts by index: for each display slot i it searches ra.IndexA for the value i + 1 and copies
    ''' that entry's data and all info flags into slot i. For example, if ra.IndexA(3) = 1, slot 0
    ''' receives entry 3 and myTblSignalNo(0) = 4. A slot with no matching index keeps 0 and False,
    ''' so it is never listed. The loop is quadratic in _RESULTASSIGNCNTMAX.
    ''' </summary>
    Private Sub PushResultAssign(ByVal ra As STR_RESULTASSIGN, ByVal rai As STR_RESULTASSIGNINFO, _
                                 ByRef myra As STR_RESULTASSIGN, ByRef myrai As STR_RESULTASSIGNINFO)

        Dim i As Integer
        Dim j As Integer
        myra.DataA = New Integer(_RESULTASSIGNCNTMAX - 1) {}
        myra.IndexA = New Integer(_RESULTASSIGNCNTMAX - 1) {}
        myrai.MonUse = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        myrai.MonDef = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        myrai.TrqUse = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        myrai.TrqDef = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        myrai.THUse = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        myrai.THDef = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        myrai.HistUse = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        myrai.HistDef = New Boolean(_RESULTASSIGNCNTMAX - 1) {}
        ' These tables are class fields, not parameters, so every call replaces them whichever
        ' structures are passed in.
        myTblSignalNo = New Integer(_RESULTASSIGNCNTMAX - 1) {}
        myTblSignalIndex = New Integer(_RESULTASSIGNCNTMAX - 1) {}
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            myTblSignalNo(i) = 0
        Next
        For i = 0 To _RESULTASSIGNCNTMAX - 1

            For j = 0 To _RESULTASSIGNCNTMAX - 1

                If ra.IndexA(j) = i + 1 Then
                    myra.DataA(i) = ra.DataA(j)
                    myra.IndexA(i) = ra.IndexA(j)
                    myrai.MonUse(i) = rai.MonUse(j)
                    myrai.MonDef(i) = rai.MonDef(j)
                    myrai.TrqUse(i) = rai.TrqUse(j)
                    myrai.TrqDef(i) = rai.TrqDef(j)
                    myrai.THUse(i) = rai.THUse(j)
                    myrai.THDef(i) = rai.THDef(j)
                    myrai.HistUse(i) = rai.HistUse(j)
                    myrai.HistDef(i) = rai.HistDef(j)

                    ' On Handy2000CordLess controllers the source positions iIndexPosX,
                    ' iIndexPosY, iIndexPosZ and iIndexMSPJudg get every flag cleared, so they
                    ' drop out of the HistUse-based lists.
                    If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
                        If j = rai.iIndexPosX OrElse j = rai.iIndexPosY OrElse j = rai.iIndexPosZ OrElse j = rai.iIndexMSPJudg Then
                            myrai.MonUse(i) = False
                            myrai.MonDef(i) = False
                            myrai.TrqUse(i) = False
                            myrai.TrqDef(i) = False
                            myrai.THUse(i) = False
                            myrai.THDef(i) = False
                            myrai.HistUse(i) = False
                            myrai.HistDef(i) = False
                        End If
                    End If

                    myTblSignalNo(i) = j + 1
                    myTblSignalIndex(i) = i + 1
                    ' Only the first source entry carrying a given index is taken; later
                    ' duplicates are ignored.
                    Exit For
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Reverses PushResultAssign's reordering for DataA only: each orgRa entry takes the DataA of
    ''' the ra entry with the same IndexA value. Entries with no match keep their old data, and
    ''' orgRa.IndexA is left unchanged.
    ''' </summary>
    Private Sub PopResultAssign(ByRef orgRa As STR_RESULTASSIGN, ByVal ra As STR_RESULTASSIGN)

        Dim i As Integer
        Dim j As Integer

        For i = 0 To _RESULTASSIGNCNTMAX - 1
            For j = 0 To _RESULTASSIGNCNTMAX - 1
                If orgRa.IndexA(i) = ra.IndexA(j) Then
                    orgRa.DataA(i) = ra.DataA(j)
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds one IN1/OUT1 row for each slot with HistUse set, in slot order, so row j is the j-th
    ''' used slot. It then builds one IN2/OUT2 row per item from IndexA.
    ''' </summary>
    Private Sub resultAssignPut(ByRef ra As STR_RESULTASSIGN, myrai As STR_RESULTASSIGNINFO)
        Dim i As Integer
        Dim j As Integer

        nUseSignals = 0
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If myrai.HistUse(i) = True Then nUseSignals = nUseSignals + 1
        Next i
        FpSpread_SheetIN1.RowCount = nUseSignals
        FpSpread_SheetOUT1.RowCount = nUseSignals

        ' ReDim to nUseSignals gives nUseSignals + 1 elements, so looping to UBound - 1 sets
        ' exactly the listed rows.
        ReDim tblIn1(nUseSignals)
        ReDim tblOut1(nUseSignals)
        ReDim tblSignalNo(nUseSignals)

        For i = 0 To UBound(tblOut1) - 1
            tblOut1(i) = True
        Next
        j = 0
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If myrai.HistUse(i) = True Then
                tblSignalNo(j) = myTblSignalNo(i)
                tblSignalIndex(j) = myTblSignalIndex(i)
                tblIn1(j) = ra.DataA(i)
                ' Default rows are forced to their own signal number, locked and shown in blue
                ' with a red row header. That red header is what IsFixLine checks, so both move
                ' buttons skip these rows.
                If myrai.HistDef(i) = True Then
                    '選択不可（デフォルト）の項目の場合
                    tblIn1(j) = myTblSignalNo(i)
                    'シートに反映する処理、割り当てられない場合、エクセル型のコードへ
                    'シートIN1
                    FpSpread_SheetIN1.Cells(j, 0).CanFocus = False
                    FpSpread_SheetIN1.Cells(j, 0).Locked = True
                    FpSpread_SheetIN1.Cells(j, 0).ForeColor = Color.Blue
                    FpSpread_SheetIN1.RowHeader.Cells(j, 0).BackColor = Color.Red
                    ' Needs a signal number of at least 1. This holds here because a slot without
                    ' a matching index keeps HistUse False and is never listed.
                    FpSpread_SheetIN1.Cells(j, 0).Value = GL_ResultAssign(tblIn1(j) - 1).Assign
                    'シートOUT1
                    tblOut1(j) = True
                    FpSpread_SheetOUT1.Cells(j, 0).CanFocus = False
                    FpSpread_SheetOUT1.Cells(j, 0).Locked = True
                    FpSpread_SheetOUT1.Cells(j, 0).ForeColor = Color.Blue
                    FpSpread_SheetOUT1.RowHeader.Cells(j, 0).BackColor = Color.Red
                Else
                    'IN1
                    FpSpread_SheetIN1.Cells(j, 0).CanFocus = True
                    FpSpread_SheetIN1.Cells(j, 0).Locked = False
                    FpSpread_SheetIN1.Cells(j, 0).ForeColor = Color.Black
                    'OUT1
                    FpSpread_SheetOUT1.Cells(j, 0).CanFocus = True
                    FpSpread_SheetOUT1.Cells(j, 0).Locked = False
                    FpSpread_SheetOUT1.Cells(j, 0).ForeColor = Color.Black
                    'シートに反映する処理
                    If tblIn1(j) <> 0 Then
                        'シートIN1
                        FpSpread_SheetIN1.Cells(j, 0).Value = GL_ResultAssign(tblIn1(j) - 1).Assign
                        ' A non-zero stored value means the row is already assigned, so IN1 shows
                        ' that signal and its OUT1 copy is locked against moving it in again.
                        FpSpread_SheetIN1.Cells(j, 0).CanFocus = True
                        FpSpread_SheetIN1.Cells(j, 0).Locked = False
                        'シートOUT1
                        tblOut1(j) = False
                        FpSpread_SheetOUT1.Cells(j, 0).CanFocus = False
                        FpSpread_SheetOUT1.Cells(j, 0).Locked = True
                    Else
                        'シートIN1
                        FpSpread_SheetIN1.Cells(j, 0).Value = hd(0)
                        ' A zero value means the row is unassigned: IN1 shows the hd(0)
                        ' placeholder and the OUT1 row stays movable.
                        FpSpread_SheetIN1.Cells(j, 0).CanFocus = True
                        FpSpread_SheetIN1.Cells(j, 0).Locked = False
                        'シートOUT1
                        tblOut1(j) = True
                        FpSpread_SheetOUT1.Cells(j, 0).CanFocus = True
                        FpSpread_SheetOUT1.Cells(j, 0).Locked = False
                    End If
                End If

                'シートOUT1
                FpSpread_SheetOUT1.Cells(j, 0).Value = GL_ResultAssign(tblSignalNo(j) - 1).Assign

                ' The OUT1 cell always names the row's own signal; only Locked and CanFocus show
                ' whether it is available.
                j = j + 1
            End If
        Next i
        'IN2
        FpSpread_SheetIN2.RowCount = _RESULTASSIGNCNTMAX
        'OUT2
        FpSpread_SheetOUT2.RowCount = _RESULTASSIGNCNTMAX

        For i = 0 To UBound(tblOut2) - 1
            tblOut2(i) = True
        Next
        ' IN2 row i shows the label for its index value and marks that index's OUT2 row as taken.
        ' For example, IndexA(0) = 3 puts hd2(4) in IN2 row 0, and OUT2 row 2 then shows hd2(1)
        ' and is locked.
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            tblIn2(i) = ra.IndexA(i)
        Next

        ' Set view value
        With FpSpread_SheetIN2
            For i = 0 To _RESULTASSIGNCNTMAX - 1
                If tblIn2(i) <> 0 Then
                    .Cells(i, 0).Value = hd2(2 + (tblIn2(i) - 1))
                    .Cells(i, 0).Locked = False
                    tblOut2(tblIn2(i) - 1) = False
                Else
                    .Cells(i, 0).Value = hd2(0)
                    .Cells(i, 0).Locked = True
                End If
            Next i
        End With

        With FpSpread_SheetOUT2
            For i = 0 To _RESULTASSIGNCNTMAX - 1
                If tblOut2(i) = True Then
                    .Cells(i, 0).Value = hd2(2 + i)
                    .Cells(i, 0).Locked = False
                Else
                    .Cells(i, 0).Value = hd2(1)
                    .Cells(i, 0).Locked = True
                End If
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Writes IN1 back into DataA at the slot given by tblSignalIndex (row 0 with tblSignalIndex(0)
    ''' = 1 writes DataA(0)), then copies tblIn2 into IndexA. Update is set to 1 if any value
    ''' differs and is never cleared here.
    ''' </summary>
    Private Sub resultAssignGet(ByRef ra As STR_RESULTASSIGN)
        Dim i As Integer

        For i = 0 To nUseSignals - 1
            If ra.DataA(tblSignalIndex(i) - 1) <> tblIn1(i) Then
                ra.Update = 1
            End If

            ra.DataA(tblSignalIndex(i) - 1) = tblIn1(i)
        Next

        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If ra.IndexA(i) <> tblIn2(i) Then
                ra.Update = 1
            End If

            ra.IndexA(i) = tblIn2(i)
        Next

    End Sub

    ''' <summary>
    ''' With unsaved moves, and GL_CloseFlag False, message 44 must be answered Yes or the close is
    ''' cancelled.
    ''' </summary>
    Private Sub frmFasteningResultAssign_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If OperationFlag = 1 And GL_CloseFlag = False Then

            'データが変更されている
            If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If

        End If

        ' OK disables both buttons while it talks to the controller, so a disabled Cancel button
        ' means a save is running and the close is refused.
        If Cancel_Button.Enabled Then
            'buttonが押されていない場合

            'データを保存していない場合は"更新なし"に設定する
            GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultAssign_Flag = False

            'ファイル編集フラグを更新
            GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultAssign_Edit = False

            '画面の位置とサイズを保存する
            gFrmPosSize(Me, 1, 0, -1)

        Else
            '処理中なのでフォームクロイスをキャンセル
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as a project item with both HistUse and HistDef set has DataA 0 at the
    ''' same position in ra, and returns False otherwise.
    ''' </summary>
    Private Function CheckDefaultAssign(ByVal ra As STR_RESULTASSIGN) As Boolean
        Dim i As Integer
        Dim blRet As Boolean
        blRet = False

        For i = 0 To _RESULTASSIGNCNTMAX - 1

            With GL_System.Project(PIdx).RESULTASSIGNINFO
                If .HistUse(i) = True And GL_System.Project(PIdx).RESULTASSIGNINFO.HistDef(i) = True Then
                    If ra.DataA(i) = 0 Then
                        Return True
                    End If
                End If
            End With

        Next i

        Return blRet
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns 0 if the port cannot be opened or if a 64-item assignment is refused. Otherwise it
    ''' returns the last UpdateAssign or resultClear result, and the first result other than 1 stops
    ''' the spindle loop.
    ''' </summary>
    Private Function AssignChangeProc() As Integer

        Dim i As Integer
        Dim ret As Integer
        Dim assignID As Integer
        Dim hnrResult As mbResultArea
        Dim bIsHandy2000FourClamp As Boolean

        ret = 0

        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = True Then

            ' When spindle 0's stored software version is empty, it is read from the device so
            ' isLiteMoreVer14 gets a value.
            Dim strVer As String = GL_System.Project(PIdx).Spindle(0).SysInfo.strSHVer
            If strVer = "" Then
                Dim hnrSysInfo As mbSysInfo = New mbSysInfo(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                If hnrSysInfo.ReadSysInfo(GL_System.Project(PIdx).Spindle(0).SysPara.S_PRM_CODE_ADDRESS) = True Then
                    ' Trim(Chr(0)) strips NUL padding from the fixed-length version field.
                    strVer = hnrSysInfo.Item.SHSoftVersion.Trim(Chr(0))
                End If
            End If

            ' True selects 64-item mode in UpdateAssign; False selects 48 items.
            bIsHandy2000FourClamp = _ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, strVer)
            If bIsHandy2000FourClamp = False Then
                ' Outside 64-item mode, an assignment flagged IsAssignExItem64 is refused: the
                ' port is closed, message 214 is shown and nothing is written.
                If GL_System.Project(PIdx).Spindle(i).ResultAssign.IsAssignExItem64 = True Then
                    ' 変更ファイルが64結果に変更だった場合、警告(14.058)
                    ProjectPortClose(GL_System.Project(PIdx), 0, True)       ' ポートビジー解除
                    LabelMoniCol.StopBlink()          ' ポートステータスカラー表示OFF
                    gMsgOut(214, "")
                    Return 0
                End If
            End If

            For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1

                assignID = GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS

                '----共通仕様(20090407)に合わせる
                hnrResult = New mbResultArea(GL_System.Project(PIdx).Spindle(0).pMbHnr, bIsHandy2000FourClamp, 1)

                ' The result-area object always uses spindle 0's pMbHnr connection; spindles are
                ' told apart only by the id from their own S_PRM_CODE_ADDRESS.
                ret = UpdateAssign(assignID, GL_System.Project(PIdx).Spindle(i).ResultAssign, hnrResult, bIsHandy2000FourClamp)
                If ret <> 1 Then Exit For

                ret = resultClear(assignID, hnrResult)
                If ret <> 1 Then Exit For
            Next
            ' Runs after a successful open whether the loop finished or stopped early.
            ProjectPortClose(GL_System.Project(PIdx), 0, True)       ' ポートビジー解除
            LabelMoniCol.StopBlink()          ' ポートステータスカラー表示OFF
        End If

        Return ret
    End Function


    ' *******************************************************************************
    '   機能      :  アサインを変更する
    '   返り値    :  なし
    '   機能説明  :
    '   備考      :
    ' *******************************************************************************
    Private Function UpdateAssign(ByVal id As Integer, ByVal ResultAssign As STR_RESULTASSIGN, _
                                  ByVal hnrResult As Hnr2K.mbResultArea, _
                                  ByVal blIsModeInspectionTorque As Boolean) As Integer

        'Function  :   Integer =  (ID , ScanNo, BitPos()) (VB)
        '                               Integer Ptr ID                      2 保持
        '                               Integer ArrayPtr ScanNo()        0,1固定
        '                               Integer ArrayPtr BitPos()       NewArrayに選択されたBitPos          

        ' データ[Handyのアサイン番号 : 0 = dummy, 0 以外]
        ' アドレス()[
        '  0:1固定 -> 0
        '  1:2固定 -> 0
        '  2= dataNo0-1 -> DataNo1
        '  3= dataNo1-1 -> DataNo2
        '  4= dataNo2-1 -> DataNo3
        '  5= dataNo3-1 -> DataNo4
        '  6= dataNo4-1 -> DataNo5
        '  7= dataNo5-1 -> DataNo6
        '  8= dataNo6-1 -> DataNo7
        '  9= dataNo7-1 -> DataNo8
        ' 10= dataNo8-1 -> DataNo9
        ' 11= dataNo9-1 -> DataNo10
        ' 12= dataNo10-1 -> DataNo11
        ' 13= dataNo11-1 -> DataNo12
        ' 14= dataNo12-1 -> DataNo13
        ' 15= dataNo13-1 -> DataNo14
        ' 16= dataNo14-1 -> DataNo15
        ' 17= dataNo15-1 -> DataNo16
        ' 18= dataNo16-1 -> DataNo17
        ' 19= dataNo17-1 -> DataNo18
        ' 20= dataNo18-1 -> DataNo19
        ' 21= dataNo19-1 -> DataNo20
        ' 22= dataNo20-1 -> DataNo21
        ' 23= dataNo21-1 -> DataNo22
        ' 24= dataNo22-1 -> DataNo23
        ' 25= dataNo23-1 -> DataNo24
        ' 26= dataNo24-1 -> DataNo25
        ' 27= dataNo25-1 -> DataNo26
        ' 28= dataNo26-1 -> DataNo27
        ' 29= dataNo27-1 -> DataNo28
        ' 30= dataNo28-1 -> DataNo29
        ' 31= dataNo29-1 -> DataNo30
        ' 32= dataNo30-1 -> DataNo31
        ' 33= dataNo31-1 -> DataNo32
        ' 34= dataNo32-1 -> DataNo33
        ' 35= dataNo33-1 -> DataNo34
        ' 36= dataNo34-1 -> DataNo35
        ' 37= dataNo35-1 -> DataNo36
        ' 38= dataNo36-1 -> DataNo37
        ' 39= dataNo37-1 -> DataNo38
        ' 40= 41
        ' ]
        Dim AssignNoCnt As Integer

        ' The item count sets how many entries are sent, plus two fixed leading slots.
        If blIsModeInspectionTorque = True Then
            AssignNoCnt = 64
        Else
            AssignNoCnt = 48
        End If

        Dim scanNo() As Integer = New Integer(AssignNoCnt - 1 + 2) {}
        Dim newArray() As Integer = New Integer(AssignNoCnt - 1 + 2) {}
        Dim ret As Integer
        Dim j As Integer
        ' Slots 0 and 1 always carry 1 and 2, and item j goes to slot j + 2.
        scanNo(0) = 1
        scanNo(1) = 2
        For j = 0 To AssignNoCnt - 1
            ' An unassigned item sends 0 in both arrays. An assigned one sends DataA + 2 and that
            ' item's own BitPos; for example, DataA(5) = 7 puts 9 in scanNo(7) and
            ' GL_ResultAssign(5).BitPos in newArray(7).
            If ResultAssign.DataA(j) = 0 Then
                scanNo(j + 2) = 0
                newArray(j + 2) = 0
            Else
                scanNo(j + 2) = ResultAssign.DataA(j) + 2
                newArray(j + 2) = GL_ResultAssign(j).BitPos
            End If
        Next

        ' Slot 40 is set after the loop and overrides whatever the loop wrote there for item 38.
        scanNo(38 + 2) = 41
        newArray(38 + 2) = GL_ResultAssign(38).BitPos

        ' The raw result goes through PortError, and that value is returned; AssignChangeProc
        ' treats 1 as success.
        ret = hnrResult.WriteBlock0ResultAlloc(id, scanNo, newArray, True)
        ret = PortError(ret, id, GL_System.Project(PIdx).Name)
        Return ret
    End Function

    ' *******************************************************************************
    '   機能      :  結果データをクリアする
    '   返り値    :  なし
    '   機能説明  :
    '   備考      :
    ' *******************************************************************************
    Private Function resultClear(ByVal id As Integer, ByVal hnrResult As Hnr2K.mbResultArea) As Integer

        'Function  :   Integer =  (ID) (VB)
        '                               Integer Ptr ID                          2 保持

        Dim ret As Integer

        ' Clears the controller's result data for this id after its assignment has changed; the
        ' result goes through PortError as in UpdateAssign.
        ret = hnrResult.InitResultData(id)
        ret = PortError(ret, id, GL_System.Project(PIdx).Name)

        Return ret
    End Function


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' 上書き確認メッセージを出力
        If gMsgOut(43, "") = MsgBoxResult.Yes Then

            ' 通信中フラグ処理
            GL_System.Project(PIdx).Spindle(0).bInhibitUpDownload = True

            ' Message 43 answered Yes with no moves made skips the save and only clears the edit
            ' and inhibit flags.
            If OperationFlag = 1 Then

                ' Projects whose PFileName is "2" skip the message 33 confirmation and the
                ' controller write.
                If GL_System.Project(PIdx).PFileName <> "2" Then
                    If gMsgOut(33, "") <> MsgBoxResult.Yes Then
                        GL_System.Project(PIdx).Spindle(0).bInhibitUpDownload = False
                        Exit Sub
                    End If
                End If

                OK_Button.Enabled = False
                Cancel_Button.Enabled = False
                Me.Cursor = Cursors.WaitCursor

                ' Must run before PopResultAssign, which reads myRA's updated DataA.
                resultAssignGet(myRA)

                'store to system
                PopResultAssign(GL_System.Project(PIdx).Spindle(SIdx).ResultAssign, myRA)

                'すべてのスピンドルに結果アサイン項目を適用
                Dim i As Integer
                ' Every other spindle of the project receives the same ResultAssign value as
                ' spindle SIdx.
                For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                    If i <> SIdx Then
                        GL_System.Project(PIdx).Spindle(i).ResultAssign = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign
                    End If
                Next

                ' EBDプロジェクトの場合は、コントローラに送信しない(12.168 2009.09.09)
                If GL_System.Project(PIdx).PFileName <> "2" Then
                    LabelMoniCol.PauseBlink()     ' ポートステータスカラー表示OFF
                    ' The port is marked busy around AssignChangeProc and released afterwards; the
                    ' returned result is not checked.
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmFastenResultAssin1")
                    LabelMoniCol.StartBlink()     ' ポートステータスカラー表示　通信中
                    AssignChangeProc()
                    ReleasePortBusy(GL_System.Project(PIdx), 0)
                    LabelMoniCol.StopBlink()      ' ポートステータスカラー表示OFF
                End If

                ' Marks the project modified and deletes the temporary compressed-save file
                ' whether or not the controller write succeeded.
                GL_System.Project(PIdx).Update = 1

                '圧縮ファイル保存用、一時ファイルを削除する 
                gDeleteEorTempFileNm(PIdx)

                OK_Button.Enabled = True
                Cancel_Button.Enabled = True
                Me.Cursor = Cursors.Default
            End If

            OperationFlag = 0   'clear flag

            'ファイル編集フラグを更新
            GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultAssign_Edit = False

            ' 通信中フラグクリア
            GL_System.Project(PIdx).Spindle(0).bInhibitUpDownload = False
        End If

    End Sub

    ''' <summary>
    ''' For each selected OUT1 row that is available, visible and not fixed, assigns that row's own
    ''' signal to the IN1 row at the same index and locks the OUT1 row. With no OUT1 selection the
    ''' loop does not run.
    ''' </summary>
    Private Sub ButtonToIn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToIn1.Click

        Dim x As Integer
        Dim y As Integer
        Dim r As FarPoint.Win.Spread.Model.CellRange
        Dim startRow As Integer
        Dim endRow As Integer
        Dim currentRow As Integer

        OperationFlag = 1

        'ファイル編集フラグを更新
        GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultAssign_Edit = True

        startRow = 0
        endRow = -1
        ' With no OUT1 selection, the range is empty.
        r = FpSpread_SheetOUT1.GetSelection(0)
        If r IsNot Nothing Then
            startRow = r.Row
            endRow = r.Row + r.RowCount - 1
        End If

        'get cell selection from in1 cell
        r = FpSpread_SheetIN1.GetSelection(0)
        ' A multi-row IN1 selection supplies its first row, otherwise the active row is used; any
        ' qualifying OUT1 row replaces it before it is used, so the target row always equals the
        ' source row.
        If r IsNot Nothing AndAlso r.RowCount > 1 Then
            currentRow = r.Row
        Else
            currentRow = FpSpread_SheetIN1.ActiveRowIndex
        End If

        For x = startRow To endRow
            'get fixed line && memory header fixed backcolor
            If IsFixLine(x) = True Then
                Continue For
            End If
            y = x

            If tblOut1(y) = True And FpSpread_SheetOUT1.Rows(y).Visible = True Then

                'set current row
                currentRow = y

                FpSpread_SheetIN1.ActiveRowIndex = currentRow
                FpSpread_SheetIN1.ActiveColumnIndex = 0

                ' If the IN1 row already held a signal, its OUT1 row is reopened before the new
                ' value is written.
                If tblIn1(currentRow) <> 0 Then
                    FpSpread_SheetOUT1.Cells(currentRow, 0).CanFocus = True
                    FpSpread_SheetOUT1.Cells(currentRow, 0).Locked = False
                    tblOut1(currentRow) = True
                End If
                FpSpread_SheetIN1.Cells(currentRow, 0).Value = GL_ResultAssign(tblSignalNo(currentRow) - 1).Assign

                FpSpread_SheetIN1.Cells(currentRow, 0).CanFocus = True
                FpSpread_SheetIN1.Cells(currentRow, 0).Locked = False
                tblIn1(currentRow) = tblSignalNo(currentRow)

                FpSpread_SheetOUT1.Cells(currentRow, 0).CanFocus = False
                FpSpread_SheetOUT1.Cells(currentRow, 0).Locked = True

                tblOut1(currentRow) = False

                currentRow = currentRow + 1

                ' Stops once the row after the last listed row is reached.
                If currentRow > nUseSignals - 1 Then Exit For

            End If
        Next
    End Sub

    ''' <summary>
    ''' For each selected IN1 row that holds a signal and is not fixed, resets it to hd(0), sets
    ''' tblIn1 to 0 and reopens the matching OUT1 row. With no IN1 selection nothing changes.
    ''' </summary>
    Private Sub ButtonToOut1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToOut1.Click

        Dim r As FarPoint.Win.Spread.Model.CellRange
        Dim startRow As Integer = 0
        Dim endRow As Integer = -1
        Dim y As Integer

        OperationFlag = 1

        'ファイル編集フラグを更新
        GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultAssign_Edit = True

        'get cell selection from in1 cell
        r = FpSpread_SheetIN1.GetSelection(0)
        If r IsNot Nothing Then
            startRow = r.Row
            endRow = r.Row + r.RowCount - 1
        End If

        For x As Integer = startRow To endRow
            'get fixed line && memory header fixed backcolor
            If IsFixLine(x) = True Then
                Continue For
            End If

            y = x

            If tblIn1(y) <> 0 Then

                FpSpread_SheetOUT1.Cells(y, 0).CanFocus = True
                FpSpread_SheetOUT1.Cells(y, 0).Locked = False
                tblOut1(y) = True
                FpSpread_SheetIN1.Cells(y, 0).Value = hd(0)
                FpSpread_SheetIN1.Cells(y, 0).Locked = False
                tblIn1(y) = 0

            End If
        Next
    End Sub


    ''' <summary>
    ''' Fixed rows are known only by the red row header that resultAssignPut paints, so changing
    ''' that colour elsewhere changes which rows the move buttons protect.
    ''' </summary>
    Private Function IsFixLine(ByVal nIndex As Integer) As Boolean

        Dim blIsFixLine As Boolean = False

        If FpSpread_SheetIN1.RowHeader.Cells(nIndex, 0).BackColor = Color.Red Then
            blIsFixLine = True
        End If

        Return blIsFixLine

    End Function

    Private Sub FpSpreadSheetOUT1_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) _
                    Handles FpSpreadSheetOUT1.CellDoubleClick

        'ダブルクリック対応　ジャッジしない
        'It is to make it do nothing to double click 
        e.Cancel = True
        ' Double-clicking OUT1 runs the same move as ButtonToIn1, which acts on the current OUT1
        ' selection.
        ButtonToIn1.PerformClick()

    End Sub

    Private Sub FpSpreadSheetIN1_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) _
                   Handles FpSpreadSheetIN1.CellDoubleClick

        'ダブルクリック対応　ジャッジしない
        'It is to make it do nothing to double click 
        e.Cancel = True
        ' Double-clicking IN1 runs the same clear as ButtonToOut1, which acts on the current IN1
        ' selection.
        ButtonToOut1.PerformClick()

    End Sub

    Private Sub FpSpreadSheetIN1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadSheetIN1.Enter
        'Ｆ8キーイベントが一番先に実行してしまい、spreadsheetのE-scapeとkeydownイベント対応が無効になる
        FpSpreadSheetIN1.FindForm.Activate()
    End Sub
    Private Sub FpSpreadSheetIN2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadSheetIN2.Enter
        'Ｆ8キーイベントが一番先に実行してしまい、spreadsheetのE-scapeとkeydownイベント対応が無効になる
        FpSpreadSheetIN2.FindForm.Activate()
    End Sub

    Private Sub FpSpreadSheetOUT1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadSheetOUT1.Enter
        'Ｆ8キーイベントが一番先に実行してしまい、spreadsheetのE-scapeとkeydownイベント対応が無効になる
        FpSpreadSheetOUT1.FindForm.Activate()
    End Sub
    Private Sub FpSpreadSheetOUT2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadSheetOUT2.Enter
        'Ｆ8キーイベントが一番先に実行してしまい、spreadsheetのE-scapeとkeydownイベント対応が無効になる
        FpSpreadSheetOUT2.FindForm.Activate()
    End Sub
End Class
