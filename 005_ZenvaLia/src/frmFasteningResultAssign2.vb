' Lets the user assign result signals for one spindle of a project, using two FarPoint Spread
' sheets: an IN sheet showing the current assignment and an OUT sheet showing each row's own
' signal and whether it is still free. PushResultAssign reorders a result-assignment record into
' working copies by IndexA order, and resultAssignPut lays the used slots out as rows. The move
' buttons and double clicks then edit the per-row tables. On OK, resultAssignGet and
' PopResultAssign write the rows back into the table picked by Sw, which is then copied to every
' other spindle. OperationFlag tracks unsaved moves so that closing asks for confirmation.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Public Class frmFasteningResultAssign2

#Region "変数宣言"

    '**********************************************
    ' < 引数 >
    '**********************************************
    Public PIdx As Integer ' プロジェクトインデックス
    Public SIdx As Integer ' スピンドルインデックス
    ''' <summary>
    ''' Number of slots in a result-assignment table; every per-slot array here is sized or looped
    ''' with this count.
    ''' </summary>
    Private _RESULTASSIGNCNTMAX As Integer ' 結果割り当て数
    ''' <summary>
    ''' Picks the table edited and saved: 0 means ResultAssign2, 1 means ResultAssign3, and any
    ''' other value means ResultAssign4.
    ''' </summary>
    Public Sw As Integer

    '**********************************************
    ' < 変数 >
    '**********************************************
    Private hd() As String
    Private hd2() As String
    ''' <summary>
    ''' Per displayed row, the 1-based signal number assigned in the IN sheet, or 0 when the row is
    ''' empty and its cell shows hd(0); the If tests on it treat any nonzero value as True.
    ''' </summary>
    Private tblIn1() As Integer
    ''' <summary>
    ''' Per displayed row, True while the OUT cell is free to be moved into IN; set False once its
    ''' signal is assigned.
    ''' </summary>
    Private tblOut1() As Boolean
    ''' <summary>
    ''' Set to 1 by any move between the sheets; FormClosing prompts while it is 1, and OK resets it
    ''' to 0 before closing so the prompt is skipped.
    ''' </summary>
    Private OperationFlag As Integer
    ''' <summary>
    ''' Set True only by OK, so the caller can tell OK apart from Cancel or a plain close.
    ''' </summary>
    Public Ret As Boolean

    ' 使用データ
    Private nUseSignals As Integer
    ''' <summary>
    ''' Per displayed row, the 1-based signal number the OUT cell names; GL_ResultAssign is indexed
    ''' with it minus one.
    ''' </summary>
    Private tblSignalNo() As Integer
    ''' <summary>
    ''' Per displayed row, the 1-based slot index in the reordered table, which resultAssignGet uses
    ''' to write the row back.
    ''' </summary>
    Private tblSignalIndex() As Integer
    ' データ属性
    Private Use() As Boolean
    ''' <summary>
    ''' Per slot, Use marks slots shown as rows and Def marks fixed default rows, which are locked
    ''' and drawn with a red row header.
    ''' </summary>
    Private Def() As Boolean

    ''' <summary>
    ''' Working copies filled by PushResultAssign in IndexA order; OK writes tblIn1 back into myRA
    ''' before it reaches the project.
    ''' </summary>
    Private myRA As STR_RESULTASSIGN
    Private myRAI As STR_RESULTASSIGNINFO
    ''' <summary>
    ''' Per slot in that order, the 1-based position of the source entry (0 if no entry carried that
    ''' index) and the 1-based slot index.
    ''' </summary>
    Private myTblSignalNo() As Integer
    Private myTblSignalIndex() As Integer

    '**********************************************
    ' < クラス >
    '**********************************************
    ' 保持フォームオプション
    Private _fm As clsFormOption


#End Region

    ''' <summary>
    ''' Wires the Load event after the designer controls exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmFasteningResultAssign2_Load
    End Sub


#Region "関数"

#Region "結果割り当て"

    ''' <summary>
    ''' Builds myra and myrai so that slot i holds the source entry whose IndexA is i+1, and records
    ''' where each slot came from. Example: with IndexA {2,1,3}, slot 0 takes entry 1, slot 1 takes
    ''' entry 0 and slot 2 takes entry 2, giving myTblSignalNo {2,1,3}. The inner loop stops at the
    ''' first match, so a duplicated index uses its earliest entry. myTblSignalIndex is written only
    ''' on a match.
    ''' </summary>
    Private Sub PushResultAssign(ByVal ra As STR_RESULTASSIGN, ByVal rai As STR_RESULTASSIGNINFO, ByRef myra As STR_RESULTASSIGN, ByRef myrai As STR_RESULTASSIGNINFO)
        Dim i As Integer
        Dim j As Integer

        ' 当該データ属性の設定
        ReDim myra.DataA(_RESULTASSIGNCNTMAX - 1)
        ReDim myra.IndexA(_RESULTASSIGNCNTMAX - 1)

        ReDim myrai.MonUse(_RESULTASSIGNCNTMAX - 1)
        ReDim myrai.MonDef(_RESULTASSIGNCNTMAX - 1)
        ReDim myrai.TrqUse(_RESULTASSIGNCNTMAX - 1)
        ReDim myrai.TrqDef(_RESULTASSIGNCNTMAX - 1)
        ReDim myrai.THUse(_RESULTASSIGNCNTMAX - 1)
        ReDim myrai.THDef(_RESULTASSIGNCNTMAX - 1)
        ReDim myrai.HistUse(_RESULTASSIGNCNTMAX - 1)
        ReDim myrai.HistDef(_RESULTASSIGNCNTMAX - 1)

        ' Cleared first so a slot with no matching index reads 0; myTblSignalNo must already hold
        ' _RESULTASSIGNCNTMAX elements.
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

                    ' For Handy2000CordLess controllers, the entries at the X, Y and Z position
                    ' indexes and the MSP judgement index are carried with every Use and Def flag
                    ' cleared.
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

                    ' Both values are 1-based, leaving 0 to mean no signal.
                    myTblSignalNo(i) = j + 1
                    myTblSignalIndex(i) = i + 1
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Copies DataA from ra into orgRa by matching IndexA values rather than by position, so orgRa
    ''' keeps its own slot order; an orgRa slot whose index is absent from ra stays unchanged.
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
    ''' Turns the used slots of ra into rows of both sheets. Example: Use {True, False, True} gives
    ''' two rows, row 0 from slot 0 and row 1 from slot 2, so tblSignalIndex becomes {1, 3}. Default
    ''' rows are locked in both sheets and show their own signal. Other rows either show their
    ''' stored signal in IN and lock the OUT cell, or show hd(0) and leave OUT free.
    ''' </summary>
    Private Sub resultAssignPut(ByRef ra As STR_RESULTASSIGN)
        Dim i As Integer
        Dim j As Integer

        Me.nUseSignals = 0
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If Me.Use(i) Then
                Me.nUseSignals = Me.nUseSignals + 1
            End If
        Next
        FpSpread_SheetIN1.RowCount = Me.nUseSignals
        FpSpread_SheetOUT1.RowCount = Me.nUseSignals

        ReDim tblIn1(Me.nUseSignals)
        ReDim tblOut1(Me.nUseSignals)

        ReDim Me.tblSignalNo(Me.nUseSignals)
        ReDim Me.tblSignalIndex(Me.nUseSignals)

        For i = 0 To UBound(tblOut1) - 1
            tblOut1(i) = True
        Next

        j = 0
        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If Me.Use(i) Then
                Me.tblSignalNo(j) = Me.myTblSignalNo(i)
                Me.tblSignalIndex(j) = Me.myTblSignalIndex(i)

                tblIn1(j) = ra.DataA(i)
                ' A default row ignores the stored DataA and takes the slot's own signal number;
                ' its red row header is what IsFixLine checks so the move buttons skip it.
                If Me.Def(i) Then
                    tblIn1(j) = Me.myTblSignalNo(i)
                    With FpSpread_SheetIN1
                        .Cells(j, 0).CanFocus = False
                        .Cells(j, 0).Locked = True
                        .Cells(j, 0).ForeColor = Color.Blue
                        .RowHeader.Cells(j, 0).BackColor = Color.Red
                        .Cells(j, 0).Value = GL_ResultAssign(tblIn1(j) - 1).Assign
                    End With
                    tblOut1(j) = True
                    With FpSpread_SheetOUT1
                        .Cells(j, 0).CanFocus = False
                        .Cells(j, 0).Locked = True
                        .Cells(j, 0).ForeColor = Color.Blue
                        .RowHeader.Cells(j, 0).BackColor = Color.Red
                    End With
                Else
                    With FpSpread_SheetIN1
                        .Cells(j, 0).CanFocus = True
                        .Cells(j, 0).Locked = False
                        .Cells(j, 0).ForeColor = Color.Black
                    End With
                    With FpSpread_SheetOUT1
                        .Cells(j, 0).CanFocus = True
                        .Cells(j, 0).Locked = False
                        .Cells(j, 0).ForeColor = Color.Black
                    End With

                    ' Nonzero means a signal is assigned; being 1-based, it is reduced by one to
                    ' index GL_ResultAssign.
                    If tblIn1(j) Then
                        With FpSpread_SheetIN1
                            .Cells(j, 0).Value = GL_ResultAssign(tblIn1(j) - 1).Assign
                            .Cells(j, 0).CanFocus = True
                            .Cells(j, 0).Locked = False
                        End With
                        tblOut1(j) = False
                        With FpSpread_SheetOUT1
                            .Cells(j, 0).CanFocus = False
                            .Cells(j, 0).Locked = True
                        End With
                    Else
                        With FpSpread_SheetIN1
                            .Cells(j, 0).Value = hd(0)
                            .Cells(j, 0).CanFocus = True
                            .Cells(j, 0).Locked = False
                        End With
                        tblOut1(j) = True
                        With FpSpread_SheetOUT1
                            .Cells(j, 0).CanFocus = True
                            .Cells(j, 0).Locked = False
                        End With
                    End If
                End If

                With FpSpread_SheetOUT1
                    ' The OUT cell always names the row's own signal, whatever IN holds.
                    .Cells(j, 0).Value = GL_ResultAssign(tblSignalNo(j) - 1).Assign
                End With

                j = j + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes each row's tblIn1 value into the slot named by tblSignalIndex, setting ra.Update to 1
    ''' if any value differs; it relies on nUseSignals and tblSignalIndex from the last
    ''' resultAssignPut.
    ''' </summary>
    Private Sub resultAssignGet(ByRef ra As STR_RESULTASSIGN)
        Dim i As Integer

        For i = 0 To Me.nUseSignals - 1
            If ra.DataA(Me.tblSignalIndex(i) - 1) <> tblIn1(i) Then
                ra.Update = 1
            End If
            ra.DataA(Me.tblSignalIndex(i) - 1) = tblIn1(i)
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Closing with unsaved moves shows message 44 and cancels unless the answer is Yes; a close
    ''' that goes ahead stores the form position and size.
    ''' </summary>
    Private Sub frmFasteningResultAssign2_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' メッセージ
        If Me.OperationFlag = 1 Then
            If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' フォームの位置とサイズを記憶する
        gFrmPosSize(Me, PosSize.位置サイズ記憶, 0, -1)

    End Sub

    ''' <summary>
    ''' Returns True as soon as a slot that is both used and default has DataA 0, otherwise False.
    ''' </summary>
    Private Function CheckDefaultAssign(ByVal ra As STR_RESULTASSIGN) As Boolean
        Dim i As Integer
        Dim ret As Boolean = False

        For i = 0 To _RESULTASSIGNCNTMAX - 1
            If Me.Use(i) And Me.Def(i) Then
                If ra.DataA(i) = 0 Then
                    Return True
                End If
            End If
        Next
        Return ret
    End Function

#End Region


#Region "コントロールイベント"

    '/////////////////////////////////////////////////////////////////////////////
    ' Cancelボタン
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    '/////////////////////////////////////////////////////////////////////////////
    ' OKボタン
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Nothing is saved unless message 43 is answered Yes.
        If gMsgOut(43, "") <> MsgBoxResult.Yes Then Exit Sub

        ' Unsaved moves are written back in order: rows into myRA, then myRA into the table chosen
        ' by Sw, matched by IndexA, after which that table and the project are marked updated.
        If Me.OperationFlag = 1 Then ' 変更点がある時
            ' 最終更新保存
            Me.resultAssignGet(myRA)
            If Sw = 0 Then
                Me.PopResultAssign(GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign2, myRA)
                GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign2.Update = 1
            ElseIf Sw = 1 Then
                Me.PopResultAssign(GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign3, myRA)
                GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign3.Update = 1
            Else
                Me.PopResultAssign(GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign4, myRA)
                GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign4.Update = 1
            End If
            GL_System.Project(Me.PIdx).Update = 1

            ' 共通設定
            For j As Integer = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                If j <> Me.SIdx Then
                    If Me.Sw = 0 Then
                        GL_System.Project(Me.PIdx).Spindle(j).ResultAssign2 = GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign2
                    ElseIf Me.Sw = 1 Then
                        GL_System.Project(Me.PIdx).Spindle(j).ResultAssign3 = GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign3
                    Else
                        GL_System.Project(Me.PIdx).Spindle(j).ResultAssign4 = GL_System.Project(Me.PIdx).Spindle(Me.SIdx).ResultAssign4
                    End If

                End If
            Next
        End If

        ' OperationFlag is cleared first so FormClosing does not ask again.
        Me.Ret = True
        Me.OperationFlag = 0

        Me.Close()
    End Sub

#End Region


#Region "その他イベント処理"

    ''' <summary>
    ''' Moves the selected OUT rows into IN. Each non-fixed row whose OUT cell is free and visible
    ''' gets its own signal number in tblIn1 and its name in the IN cell, and its OUT cell is
    ''' locked. Rows map one to one between the sheets, so the IN selection only seeds ip2, which
    ''' the loop overwrites with the row number.
    ''' </summary>
    Private Sub ButtonToIn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToIn1.Click
        Dim i As Integer
        Dim ip2, ip3 As Integer

        Dim cr As CellRange

        Dim row_start As Integer
        Dim row_end As Integer

        Me.OperationFlag = 1

        ' 選択範囲の行を求める
        row_end = -1
        cr = FpSpread_SheetOUT1.GetSelection(0)
        If cr IsNot Nothing Then
            row_start = cr.Row
            row_end = cr.Row + cr.RowCount - 1
        End If

        cr = FpSpread_SheetIN1.GetSelection(0)
        If cr IsNot Nothing AndAlso cr.RowCount > 1 Then
            ip2 = cr.Row
        Else
            ip2 = FpSpread_SheetIN1.ActiveRowIndex
        End If

        For i = row_start To row_end
            If Not IsFixLine(i) Then
                ip3 = i
                If tblOut1(ip3) And FpSpread_SheetOUT1.Rows(ip3).Visible Then
                    ip2 = ip3
                    FpSpread_SheetIN1.ActiveRowIndex = ip2
                    FpSpread_SheetIN1.ActiveColumnIndex = 0
                    If tblIn1(ip2) Then
                        FpSpread_SheetOUT1.Cells(ip2, 0).CanFocus = True
                        FpSpread_SheetOUT1.Cells(ip2, 0).Locked = False
                        tblOut1(ip2) = True
                    End If

                    FpSpread_SheetIN1.Cells(ip2, 0).Value = GL_ResultAssign(Me.tblSignalNo(ip2) - 1).Assign
                    FpSpread_SheetIN1.Cells(ip2, 0).CanFocus = True
                    FpSpread_SheetIN1.Cells(ip2, 0).Locked = False
                    tblIn1(ip2) = Me.tblSignalNo(ip2)

                    FpSpread_SheetOUT1.Cells(ip2, 0).CanFocus = False
                    FpSpread_SheetOUT1.Cells(ip2, 0).Locked = True
                    tblOut1(ip2) = False

                    ip2 = ip2 + 1
                    ' Stops once the row passes the last slot index.
                    If ip2 > _RESULTASSIGNCNTMAX - 1 Then
                        Exit For
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the selected IN rows: each non-fixed row holding a signal goes back to empty (hd(0)
    ''' and tblIn1 0), and its OUT cell is unlocked and marked free again. With no selection,
    ''' row_end stays -1 and nothing changes.
    ''' </summary>
    Private Sub ButtonToOut1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToOut1.Click
        Dim cr As CellRange
        Dim row_start As Integer
        Dim row_end As Integer
        Dim i, ip2 As Integer

        Me.OperationFlag = 1

        row_start = 0
        row_end = -1
        cr = FpSpread_SheetIN1.GetSelection(0)
        If cr IsNot Nothing Then
            row_start = cr.Row
            row_end = cr.Row + cr.RowCount - 1
        End If
        For i = row_start To row_end
            If Not IsFixLine(i) Then
                ip2 = i
                If tblIn1(ip2) Then
                    FpSpread_SheetOUT1.Cells(ip2, 0).CanFocus = True
                    FpSpread_SheetOUT1.Cells(ip2, 0).Locked = False
                    tblOut1(ip2) = True

                    FpSpread_SheetIN1.Cells(ip2, 0).Value = hd(0)
                    FpSpread_SheetIN1.Cells(ip2, 0).Locked = False
                    tblIn1(ip2) = 0
                End If
            End If
        Next

    End Sub

#Region "拡張処理部"

    'グレー項目欄のキーチェック処理
    'Arg1:nIndex 行インデックス
    'Ret:固定行ならTrue
    Private Function IsFixLine(ByVal nIndex As Integer) As Boolean

        ' Default rows are recognised only by the red row header that resultAssignPut sets on the
        ' IN sheet.
        Dim bRet As Boolean = False

        If FpSpread_SheetIN1.RowHeader.Cells(nIndex, 0).BackColor = Color.Red Then
            bRet = True
        End If

        Return (bRet)

    End Function

#End Region

#End Region

    '//--------------------------ダブルクリックで設定--------------------------
    Private Sub FpSpreadSheetOUT1_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpreadSheetOUT1.CellDoubleClick
        ' Cancels the default double-click action and moves rows through the ButtonToIn1 handler,
        ' which acts on the current OUT selection.
        e.Cancel = True
        Me.ButtonToIn1.PerformClick()
    End Sub

    '//--------------------------ダブルクリックで解除--------------------------
    Private Sub FpSpreadSheetIN1_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpreadSheetIN1.CellDoubleClick
        ' Cancels the default double-click action and clears rows through the ButtonToOut1
        ' handler, which acts on the current IN selection.
        e.Cancel = True
        Me.ButtonToOut1.PerformClick()
    End Sub

    '//--------------------------フォーカスセット--------------------------
    Private Sub FpSpreadSheetIN1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpreadSheetIN1.Enter, FpSpreadSheetOUT1.Enter
        ' Entering either sheet activates the owning form; entering OUT runs both this handler and
        ' the next one.
        FpSpreadSheetIN1.FindForm.Activate()
    End Sub
    Private Sub FpSpreadSheetOUT1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpreadSheetOUT1.Enter
        FpSpreadSheetOUT1.FindForm.Activate()
    End Sub

End Class
