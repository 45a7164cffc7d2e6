' Runs the I/O assignment page of the ladder form using FarPoint Spread sheets. The IN and OUT
' sheets hold the assigned signal names; the INIO and OUTIO sheets are source lists whose row
' numbers index geoSTR_VIO_IN and geoSTR_VIO_OUT. IOAssign_Load fills the sheets from the current
' project and spindle through ioAssignPut and marks verify hits in yellow, and OK_Button_Click
' writes them back through ioAssignGet. The arrow buttons copy, clear and reorder rows, and each
' one keeps a row's text, its Locked state and its tblIn or tblOut number together. Each edit sets
' chgMsgOn and calls IoAssignChanged, and only a confirmed OK clears that display again.
Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the page in a fixed order. First it adds the blue text rules, then it suspends
    ''' layout, loads the data lists and fills the grids, runs chIOCheck and resumes layout. After
    ''' that it clears the change display, highlights verify results, and finally locks saving for
    ''' users other than level 3.
    ''' </summary>
    Private Sub IOAssign_Load()
        Dim FpSheetIn As FarPoint.Win.Spread.SheetView = FpSpread_SheetIN
        ' IO(ｲﾝ)の TextColor を Blueに設定(常にBlue)
        Dim Rule As New FarPoint.Win.Spread.TextConditionalFormattingRule(CType(2, FarPoint.Win.Spread.TextConditionOperator), ghd_VIO_IN(0))
        ' Rows whose text equals ghd_VIO_IN(0) are drawn in blue. ButtonToOut1 writes this same
        ' value into the rows it clears, so emptied rows always show in blue.
        Rule.ForeColor = Color.Blue
        ' The range starts at row 0, spans RowCount rows and covers only column 0, which is the
        ' single column the handlers below read and write.
        Dim cf As New FarPoint.Win.Spread.ConditionalFormatting(New FarPoint.Win.Spread.Model.CellRange(0, 0, FpSheetIn.RowCount, 1))
        cf.Add(Rule)
        FpSheetIn.Models.ConditionalFormatting.Add(cf)
        ' Setting the variable to Nothing only drops this local reference. The formatting stays
        ' attached to the sheet's model.
        FpSheetIn = Nothing

        ' This block sets up the OUT sheet the same way, matching against ghd_VIO_OUT(0), which
        ' ButtonToOut2 writes into the OUT rows it clears.
        Dim FpSheetOut As FarPoint.Win.Spread.SheetView = FpSpread_SheetOUT
        ' IO(ｱｳﾄ)の TextColor を Blueに設定(常にBlue)
        Dim RuleOut As New FarPoint.Win.Spread.TextConditionalFormattingRule(CType(2, FarPoint.Win.Spread.TextConditionOperator), ghd_VIO_OUT(0))
        RuleOut.ForeColor = Color.Blue
        Dim cfOut As New FarPoint.Win.Spread.ConditionalFormatting(New FarPoint.Win.Spread.Model.CellRange(0, 0, FpSheetOut.RowCount, 1))
        cfOut.Add(RuleOut)
        FpSheetOut.Models.ConditionalFormatting.Add(cfOut)
        FpSheetOut = Nothing

        ' Layout of all four spread controls is suspended while the data lists are read and the
        ' grids are refilled. It is resumed with ResumeLayout(True) once chIOCheck has run.
        FpSpreadSheetIN.SuspendLayout()                                     'ﾚｲｱｳﾄを保留します
        FpSpreadSheetINIO.SuspendLayout()                                   'ﾚｲｱｳﾄを保留します
        FpSpreadSheetOUT.SuspendLayout()                                    'ﾚｲｱｳﾄを保留します
        FpSpreadSheetOUTIO.SuspendLayout()                                  'ﾚｲｱｳﾄを保留します

        '--------------------------------------------------------------------------------------------------
        ' ｸﾞﾘｯﾄﾞ用ﾃﾞｰﾀを読み込み
        '--------------------------------------------------------------------------------------------------
        hd_2 = MdlCommon.ConstandDataReadDB("frmIOAssign_DataList_2")
        hd2_2 = MdlCommon.ConstandDataReadDB("frmIOAssign_DataList2_2")
        ' Fills the grids from the stored assignment of project PIdx and spindle SIdx. This is the
        ' same object that OK_Button_Click later overwrites through ioAssignGet.
        ioAssignPut(GL_System.Project(PIdx).Spindle(SIdx).IOAssign)                    ' I/O割り付け

        ' Runs only after ioAssignPut, so it sees the freshly loaded rows rather than whatever the
        ' grids held before.
        chIOCheck()

        FpSpreadSheetIN.ResumeLayout(True)                          'ﾚｲｱｳﾄを再開します
        FpSpreadSheetINIO.ResumeLayout(True)                        'ﾚｲｱｳﾄを再開します
        FpSpreadSheetOUT.ResumeLayout(True)                         'ﾚｲｱｳﾄを再開します
        FpSpreadSheetOUTIO.ResumeLayout(True)                       'ﾚｲｱｳﾄを再開します

        ' 変更表示を消す
        chgMsgOn = False
        ' The grids now match the stored assignment, so the page opens with no pending change
        ' shown.
        IoAssignChanged(chgMsgOn)

        '最後に検出機能中(frmVerify_Flag = True)なら色変えをする
        If GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag Then
            ' gVerifycnt holds the number of verify entries for the project, and
            ' gVerify(PIdx).gVerifyDt holds the entries themselves. With a count of 0 nothing is
            ' highlighted.
            If gVerifycnt(PIdx) > 0 Then
                Dim MDB As ModelDataBase = ModelDataBase.GetInstance()
                ' Looks up the text for kind "6" in the current language gLang. When a row comes
                ' back, its first column replaces the default "I/O Assign", so the Kind comparison
                ' below uses that language's label.
                Dim DS As DataSet = MDB.selectVerifyData("Kind", "6", gLang)

                Dim kindS As String = "I/O Assign"
                If DS.Tables(0).Rows.Count > 0 Then
                    kindS = DirectCast(DS.Tables(0).Rows(0)(0), String)
                End If

                Dim ii As Integer
                For ii = 0 To gVerifycnt(PIdx) - 1
                    If Trim(gVerify(PIdx).gVerifyDt(ii).Kind) = kindS Then
                        ' Spd holds the spindle number as 1-based text while SIdx is 0-based. For
                        ' example, SIdx 0 only matches entries whose Spd is "1".
                        If gVerify(PIdx).gVerifyDt(ii).Spd = (SIdx + 1).ToString Then

                            ' Set1 names the signal group and Set2 gives a 1-based position inside
                            ' it. An entry whose Set2 does not parse as an integer is skipped
                            ' without any highlight.
                            Dim idxname As String = gVerify(PIdx).gVerifyDt(ii).Set1
                            Dim idxNo As Integer = 0
                            If Integer.TryParse(gVerify(PIdx).gVerifyDt(ii).Set2, idxNo) = True Then
                                Dim kCol As Integer = 1

                                Dim FpSheetIn2 As FarPoint.Win.Spread.SheetView = FpSpread_SheetIN
                                Dim Model As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = FpSheetIn2.Models.Style
                                ' IN rows are laid out in groups in this order: PIO 16 rows, EXT
                                ' 4, REMOTE 16, TCU I/O 6, TCU EXT I/O 24, then TCU SW. A group's
                                ' first row is the sum of the sizes before it. For example,
                                ' REMOTE(IN) number 3 gives 3 + 16 + 4 - 1 = row 22. A name not
                                ' listed here leaves the IN sheet untouched.
                                Select Case idxname
                                    Case "PIO(IN)"
                                        Dim row As Integer = idxNo - 1
                                        ' The composite style is read first and written back as
                                        ' direct info, so only BackColor changes. The cell's
                                        ' Locked and other settings stay as they were.
                                        Dim style As FarPoint.Win.Spread.StyleInfo = Model.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        Model.SetDirectInfo(row, 0, style)
                                    Case "EXT(IN)"
                                        Dim row As Integer = idxNo + 16 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = Model.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        Model.SetDirectInfo(row, 0, style)
                                    Case "REMOTE(IN)"
                                        Dim row As Integer = idxNo + 16 + 4 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = Model.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        Model.SetDirectInfo(row, 0, style)
                                    Case "TCU I/O(IN)"
                                        Dim row As Integer = idxNo + 16 + 4 + 16 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = Model.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        Model.SetDirectInfo(row, 0, style)
                                    Case "TCU EXT I/O(IN)"
                                        Dim row As Integer = idxNo + 16 + 4 + 16 + 6 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = Model.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        Model.SetDirectInfo(row, 0, style)
                                    Case "TCU SW(IN)"
                                        Dim row As Integer = idxNo + 16 + 4 + 16 + 6 + 24 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = Model.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        Model.SetDirectInfo(row, 0, style)
                                End Select
                                FpSheetIn2 = Nothing

                                ' Both Select blocks run for every matching entry. An "(IN)" name
                                ' finds no case here, and an "(OUT)" name found none above, so
                                ' each entry colours at most one cell.
                                Dim FpSheetOut2 As FarPoint.Win.Spread.SheetView = FpSpread_SheetOUT
                                Dim ModelOut As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = FpSheetOut2.Models.Style
                                ' OUT groups use different sizes: PIO 16, EXT 2, REMOTE 16, TCU
                                ' I/O 6, TCU EXT I/O 24, then TCU LED. For example, TCU I/O(OUT)
                                ' number 1 gives 1 + 16 + 2 + 16 - 1 = row 34.
                                Select Case idxname
                                    Case "PIO(OUT)"
                                        Dim row As Integer = idxNo - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = ModelOut.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        ModelOut.SetDirectInfo(row, 0, style)
                                    Case "EXT(OUT)"
                                        Dim row As Integer = idxNo + 16 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = ModelOut.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        ModelOut.SetDirectInfo(row, 0, style)
                                    Case "REMOTE(OUT)"
                                        Dim row As Integer = idxNo + 16 + 2 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = ModelOut.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        ModelOut.SetDirectInfo(row, 0, style)
                                    Case "TCU I/O(OUT)"
                                        Dim row As Integer = idxNo + 16 + 2 + 16 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = ModelOut.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        ModelOut.SetDirectInfo(row, 0, style)
                                    Case "TCU EXT I/O(OUT)"
                                        Dim row As Integer = idxNo + 16 + 2 + 16 + 6 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = ModelOut.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        ModelOut.SetDirectInfo(row, 0, style)
                                    Case "TCU LED(OUT)"
                                        Dim row As Integer = idxNo + 16 + 2 + 16 + 6 + 24 - 1
                                        Dim style As FarPoint.Win.Spread.StyleInfo = ModelOut.GetCompositeInfo(row, 0, 0, Nothing)
                                        style.BackColor = Color.Yellow
                                        ModelOut.SetDirectInfo(row, 0, style)
                                End Select
                                FpSheetOut2 = Nothing
                            End If
                        End If
                    End If
                Next ii
            End If
        End If

        ' This check runs whether or not any verify highlighting happened. Other user levels can
        ' still rearrange the grids, but with OK disabled they cannot store the result.
        If GL_UserLevel <> 3 Then
            ' 設定ができるのは編集モードのみ
            OK_Button.Enabled = False
        End If
    End Sub

    '----------------------------------------------------------------------------
    ' 機能      : ＯＫボタンクリック処理
    '
    ' 機能説明  : フォームを閉じず、操作等を可能とします
    '
    '------------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Nothing is written unless gMsgOut(43, "") returns vbYes. On any other answer the grids
        ' and the change display stay as they are.
        If gMsgOut(43, "") = vbYes Then
            'I ／ O Manual Output画面表示中
            If GL_System.Project(PIdx).Spindle(SIdx).frmIOManualOutput_Flag = True Then
                ' When the manual output window is open, it is closed before ioAssignGet replaces
                ' the spindle's assignment.
                GL_System.Project(PIdx).Spindle(SIdx).frmIOManualOutput_W.Close() '閉じる
            End If

            ' Copies the grid contents into the stored assignment and sets the project's Update
            ' field to 1. The change display is cleared only after this write.
            ioAssignGet(GL_System.Project(PIdx).Spindle(SIdx).IOAssign)
            GL_System.Project(PIdx).Update = 1

            ' 変更表示を消す
            chgMsgOn = False
            IoAssignChanged(chgMsgOn)
        End If

    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "→IN <I/O"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonToIn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToIn1.Click
        ' ofset is the IN row that receives the next copied entry. It moves down only when a
        ' source row is actually copied.
        Dim ofset As Integer                ' FpSpreadSheetIN オフセット
        Dim i As Integer
        Dim j As Integer


        Dim rng As FarPoint.Win.Spread.Model.CellRange
        Dim upper_ As FarPoint.Win.Spread.Model.CellRange

        With FpSpread_SheetINIO

            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            ' With no selection, the active cell is used as a one-cell range. rng therefore always
            ' holds a range by the check that follows.
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            End If
            If rng IsNot Nothing Then

                'FpSpreadSheetINのオフセット
                ofset = FpSpread_SheetIN.ActiveRowIndex
                upper_ = FpSpread_SheetIN.GetSelection(0)
                If upper_ IsNot Nothing Then
                    ofset = upper_.Row
                End If

                ' Source rows are walked top-down, so their order is kept in the target. Rows that
                ' are hidden or whose cell is locked in the INIO sheet are passed over and do not
                ' use up a target row.
                For i = rng.Row To (rng.Row + rng.RowCount - 1)
                    j = i
                    ' 行が有効かどうかのチェック(Visible/Locked)
                    If .Rows(j).Visible And Not .Cells(j, 0).Locked Then
                        ' 項目・設定値が規定の場所以外にセットされることが無いよに!

                        ' ofset(セット場所)が重なる場所なら
                        If inKotei(ofset) Then
                            ' Only one flagged row is stepped over here. The row after it receives
                            ' the entry, and the next target is checked again on the next copied
                            ' row.
                            ofset = ofset + 1
                        End If

                        Dim Data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = FpSpread_SheetIN.Models.Data
                        Dim StyleM As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = FpSpread_SheetIN.Models.Style
                        ' The style is read before the value is written, so only Locked changes.
                        ' Other style settings on the target cell are kept.
                        Dim style As FarPoint.Win.Spread.StyleInfo = StyleM.GetCompositeInfo(ofset, 0, 0, Nothing)

                        'FpSpreadSheetINへVioの値をコピーする
                        Data.SetValue(ofset, 0, geoSTR_VIO_IN(j).sName)
                        style.Locked = False
                        StyleM.SetDirectInfo(ofset, 0, style)
                        ' The cell shows the signal name while tblIn keeps its number. Both are
                        ' set together because the clear and move handlers test tblIn rather than
                        ' the text.
                        tblIn(ofset) = geoSTR_VIO_IN(j).iNo
                        ' chIOCheck runs after every single copied row, not once at the end.
                        chIOCheck()

                        ' Offset位置を進める(可動項目のみ)
                        ofset = ofset + 1

                        ' Copying stops after row 68 has been written. For example, starting at
                        ' row 67 with three eligible source rows and no flagged rows, only rows 67
                        ' and 68 are filled.
                        If ofset > 68 Then Exit For

                    End If
                Next i
            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        ' The change display is switched on even when no row was copied.
        IoAssignChanged(chgMsgOn)

    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "I/O→>OUT"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonToOut1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToOut1.Click
        Dim i As Integer
        Dim j As Integer

        Dim rng As FarPoint.Win.Spread.Model.CellRange
        ' Clears the assignments in the IN sheet rows covered by its selection, or in the active
        ' cell's row when nothing is selected.
        With FpSpread_SheetIN
            Dim Data1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim StyleM1 As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            End If
            If rng IsNot Nothing Then

                ' A row is cleared only when it is not flagged by inKotei and tblIn holds a
                ' nonzero number. Already empty rows and flagged rows are left alone.
                For i = rng.Row To rng.Row + rng.RowCount - 1

                    j = i
                    ' 項目・設定値が規定の場所以外にセットされることが無いよに!
                    'ofset(PC セット場所)が重なる場所なら
                    If Not inKotei(j) Then
                        'PCの値がとれる場所なら
                        If tblIn(j) <> 0 Then
                            'FpSpreadSheetINのVioの値をクリアする
                            Dim style1 As FarPoint.Win.Spread.StyleInfo = StyleM1.GetCompositeInfo(j, 0, 0, Nothing)
                            ' The cleared row gets ghd_VIO_IN(0), which the load-time rule shows
                            ' in blue. The row is locked again and tblIn is set to 0, the value
                            ' that the move handlers treat as empty.
                            Data1.SetValue(j, 0, ghd_VIO_IN(0))
                            style1.Locked = True
                            StyleM1.SetDirectInfo(j, 0, style1)
                            'FpSpreadSheetINの数字の値をクリアする
                            tblIn(j) = 0
                            ' chIOCheck runs once for each cleared row.
                            chIOCheck()
                        End If
                    End If
                Next i
            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        IoAssignChanged(chgMsgOn)
    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "↑UP"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonUp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp1.Click
        ' stepofset is 1 for a plain swap with the row above, or 2 when the row above is flagged
        ' and must be jumped over.
        Dim stepofset As Integer = 1        ' ステップオフセット
        ' DelRow keeps the first flagged row jumped over during a multi-row move, with -1 meaning
        ' none yet. delF records whether that row lies inside the selection.
        Dim DelRow As Integer = -1          ' 消去したときの行
        Dim i As Integer
        Dim j As Integer
        Dim delF As Boolean = False         ' 消去フラグ
        Dim flg As Boolean = False          ' 移動フラグ
        Dim rng As FarPoint.Win.Spread.Model.CellRange

        With FpSpread_SheetIN
            Dim Data1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim StyleM1 As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)

            End If
            If rng IsNot Nothing Then

                ' Rows are processed top-down, so each row swaps into a slot that rows above it
                ' have already settled. A selection starting at row 0 leaves the handler at once,
                ' without touching the change display.
                For i = rng.Row To rng.Row + rng.RowCount - 1
                    ' 選択先頭行が1行目にある時は何もしない
                    If rng.Row <= 0 Then Exit Sub

                    ' A row moves only when it is not flagged and its tblIn is nonzero. Empty rows
                    ' stay put and just receive whatever comes down from the row above.
                    j = i

                    ' 項目・設定値が規定の場所以外にセットされることが無いよに!

                    If Not inKotei(j) Then

                        ' 値に設定が入っている時
                        If tblIn(j) <> 0 Then

                            ' 上の行を結トリなら ステップオフセットは2行 
                            If inKotei(j - 1) Then
                                ' Jumping over the flagged row means the entry swaps with the row
                                ' two above, and the flagged row keeps its own content.
                                stepofset = 2
                                ' 選択行数>1 かつ ｽﾃｯﾌﾟオフセットが２行の時は
                                ' １度だけ消去場所を記憶します
                                If rng.RowCount > 1 Then
                                    ' Only the first flagged row met during a multi-row move is
                                    ' remembered. The selection fix-up after the loop works from
                                    ' that one row.
                                    If DelRow = -1 Then
                                        DelRow = j - 1
                                        ' delF is set when the remembered flagged row is itself
                                        ' part of the selection.
                                        If DelRow >= rng.Row And DelRow < rng.Row + rng.RowCount Then
                                            delF = True
                                        End If
                                    End If
                                End If
                            Else
                                ' 上の行が結トリでないなら ステップオフセットは1行 
                                stepofset = 1
                            End If

                            ' A swap exchanges three things together: the cell text, the cell
                            ' Locked state and the tblIn number. Swapping only one of them would
                            ' separate a name from its number.
                            Dim s As String = .Cells(j - stepofset, 0).Value                                                    ' カレント行を上の行に移す
                            Dim ck As Boolean = .Cells(j - stepofset, 0).Locked
                            Dim kti As Integer = tblIn(j - stepofset)
                            Dim style1 As FarPoint.Win.Spread.StyleInfo = StyleM1.GetCompositeInfo(j - stepofset, 0, 0, Nothing)
                            Data1.SetValue(j - stepofset, 0, .Cells(j, 0).Value)
                            style1.Locked = .Cells(j, 0).Locked
                            StyleM1.SetDirectInfo(j - stepofset, 0, style1)

                            tblIn(j - stepofset) = tblIn(j)

                            style1 = StyleM1.GetCompositeInfo(j, 0, 0, Nothing)
                            Data1.SetValue(j, 0, s)                                                       ' 上の行をカレント行に移す
                            style1.Locked = ck
                            StyleM1.SetDirectInfo(j, 0, style1)
                            tblIn(j) = kti
                            ' flg records that at least one swap happened. Without it the
                            ' selection is left as it was.
                            flg = True                                                      ' 移動したのでフラグセット
                        End If
                    End If
                Next i

                ' 移動していれば
                If flg Then

                    'FpSpreadSheetIN選択位置を1行上にずらして再選択します
                    'FpSpreadSheetIO選択位置を1行上にずらして再選択します
                    If rng.RowCount > 1 Then
                        ' Example: rows 10-12 are selected and row 9 is flagged, so DelRow is 9
                        ' and delF is false. rng becomes row 9 with 4 rows, and the new selection
                        ' covers rows 8-11, that is, the moved entries plus the flagged row
                        ' between them.
                        If Not delF Then
                            ' 消していない
                            If DelRow <> -1 Then
                                rng.Row = rng.Row - 1
                                rng.RowCount = rng.RowCount + 1
                            End If
                        End If
                        ' When the recomputed selection would end exactly on DelRow, it is
                        ' shortened by one row so the flagged row is not included at its bottom
                        ' end.
                        If rng.Row - 1 + rng.RowCount - 1 = DelRow Then
                            rng.RowCount = rng.RowCount - 1
                        End If
                    Else
                        ' A single row that jumped over a flagged row sits two rows up. Lowering
                        ' rng.Row here, together with the -1 below, lands the selection on it. For
                        ' example, row 10 with row 9 flagged is selected again at row 8.
                        If inKotei(rng.Row - 1) Then
                            rng.Row = rng.Row - 1
                        End If
                    End If
                    'FpSpreadSheetINのSELECT
                    .ClearSelection()
                    ' The selection is rebuilt from rng after the fix-ups above, always starting
                    ' one row above rng.Row.
                    .AddSelection(rng.Row - 1, 0, rng.RowCount, rng.ColumnCount)
                End If

            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        IoAssignChanged(chgMsgOn)
    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "↓DOWN"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonDown1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown1.Click
        Dim stepofset As Integer = 1        ' ステップオフセット
        Dim DelRow As Integer = -1          ' 消去したときの行
        Dim i As Integer
        Dim j As Integer
        Dim delF As Boolean = False         ' 消去フラグ
        Dim flg As Boolean = False          ' 移動フラグ
        Dim rng As FarPoint.Win.Spread.Model.CellRange
        With FpSpread_SheetIN
            Dim Data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim StyleM As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style

            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            End If
            If rng IsNot Nothing Then

                ' A selection whose last row is 68 or lower down causes an immediate exit, and the
                ' change display is not touched.
                For i = rng.Row To rng.Row + rng.RowCount - 1
                    ' 選択最終行が最終行にある時は何もしない
                    If (rng.Row + rng.RowCount - 1) >= 68 Then Exit Sub

                    ' j runs from the bottom of the selection upward so that lower entries move
                    ' first. For rows 10-12, j takes the values 12, 11 and then 10.
                    j = rng.Row + rng.RowCount - 1 - (i - rng.Row)

                    ' 項目・設定値が規定の場所以外にセットされることが無いよに!

                    If Not inKotei(j) Then

                        ' 値に設定が入っている時
                        If tblIn(j) <> 0 Then

                            '下の行を印刷しないならbreakする
                            If Not .Rows(j + 1).Visible Then Exit For
                            ' 最終行でないならば
                            If j <> 68 Then
                                ' 下の行を結トリなら ステップオフセットは2行 
                                If inKotei(j + 1) Then
                                    ' The entry jumps over the flagged row below and swaps with
                                    ' row j + 2.
                                    stepofset = 2
                                    ' 選択行数>1 かつ ｽﾃｯﾌﾟオフセットが２行の時は
                                    ' １度だけ消去場所を記憶します
                                    If rng.RowCount > 1 Then
                                        If DelRow = -1 Then
                                            ' The first flagged row jumped over is remembered.
                                            ' delF is set when that row lies inside the selection.
                                            DelRow = j + 1
                                            If DelRow >= rng.Row And DelRow < rng.Row + rng.RowCount Then
                                                delF = True
                                            End If
                                        End If
                                    End If
                                Else
                                    ' 下の行が結トリでないならオフセットは1行 
                                    stepofset = 1
                                End If

                                ' The swap exchanges the cell text, the Locked state and the tblIn
                                ' number between row j and the target row.
                                Dim s As String = .Cells(j + stepofset, 0).Value                                                 ' カレント行を下の行に移す
                                Dim ck As Boolean = .Cells(j + stepofset, 0).Locked
                                Dim kti As Integer = tblIn(j + stepofset)
                                Dim style1 As FarPoint.Win.Spread.StyleInfo = StyleM.GetCompositeInfo(j + stepofset, 0, 0, Nothing)
                                Data.SetValue(j + stepofset, 0, .Cells(j, 0).Value)
                                style1.Locked = .Cells(j, 0).Locked
                                StyleM.SetDirectInfo(j + stepofset, 0, style1)
                                tblIn(j + stepofset) = tblIn(j)
                                style1 = StyleM.GetCompositeInfo(j, 0, 0, Nothing)
                                Data.SetValue(j, 0, s)                                                               ' 下の行をカレント行に移す
                                style1.Locked = ck
                                StyleM.SetDirectInfo(j, 0, style1)
                                tblIn(j) = kti
                                flg = True
                            End If
                        End If

                    End If
                Next i

                ' 移動していれば
                If flg Then
                    'FpSpreadSheetIN選択位置を1行下にずらして再選択します
                    'FpSpreadSheetIO選択位置を1行下にずらして再選択します
                    If rng.RowCount > 1 Then
                        ' 選択行が１行ではない
                        If Not delF Then
                            ' 消していない
                            If DelRow <> -1 Then
                                ' If the flagged row was outside the selection, the selection
                                ' grows by one row so that it also covers the gap the entries
                                ' moved across.
                                rng.RowCount = rng.RowCount + 1
                            End If
                        End If
                        ' If the selection would start just past DelRow, it is shortened again by
                        ' one row.
                        If rng.Row + stepofset = DelRow + 1 Then
                            rng.RowCount = rng.RowCount - 1
                        End If
                    End If
                    'FpSpreadSheetINのSELECT
                    .ClearSelection()
                    ' stepofset here is whatever value the last row processed left behind, which
                    ' is the topmost moved row. Example: rows 10-12 with row 13 flagged are
                    ' selected again as rows 11-14.
                    .AddSelection(rng.Row + stepofset, 0, rng.RowCount, rng.ColumnCount)
                End If

            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        IoAssignChanged(chgMsgOn)

    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "→IN <I/O"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonToIn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToIn2.Click
        ' ofset is the OUT row that receives the next copied entry. It moves down only after a row
        ' is written.
        Dim ofset As Integer                ' FpSpreadSheetOUT オフセット
        Dim i As Integer
        Dim j As Integer
        Dim rng As FarPoint.Win.Spread.Model.CellRange
        Dim upper_ As FarPoint.Win.Spread.Model.CellRange
        With FpSpread_SheetOUTIO
            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            End If
            ' As on the IN side, the target starts at the OUT active row, or at the top of the OUT
            ' sheet's first selection.
            If rng IsNot Nothing Then

                'FpSpreadSheetOUTのオフセット
                ofset = FpSpread_SheetOUT.ActiveRowIndex
                upper_ = FpSpread_SheetOUT.GetSelection(0)
                If upper_ IsNot Nothing Then
                    ofset = upper_.Row
                End If

                ' Only the visibility of each OUTIO row is tested here. A locked source cell is
                ' copied all the same.
                For i = rng.Row To rng.Row + rng.RowCount - 1

                    j = i

                    ' 行が有効かどうかのチェック(Visible)
                    If .Rows(j).Visible Then
                        ' 項目・設定値が規定の場所以外にセットされることが無いよに!
                        'ofset(セット場所)が重なる場所なら
                        If outKotei(ofset) Then
                            ' Only one flagged OUT row is stepped over before writing.
                            ofset = ofset + 1
                        End If

                        Dim Data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = FpSpread_SheetOUT.Models.Data
                        Dim StyleM As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = FpSpread_SheetOUT.Models.Style
                        Dim style As FarPoint.Win.Spread.StyleInfo = StyleM.GetCompositeInfo(ofset, 0, 0, Nothing)

                        'FpSpreadSheetOUTへVioの値をコピーする
                        Data.SetValue(ofset, 0, geoSTR_VIO_OUT(j).sName)
                        ' Unlocking the cell allows the assigned name to be edited and lets the
                        ' clear handler lock it again later.
                        style.Locked = False                                               '編集可
                        StyleM.SetDirectInfo(ofset, 0, style)                                                             '模様設定
                        ' The stop test just below compares against the row count of the OUT
                        ' table, not the OUTIO source list.
                        tblOut(ofset) = geoSTR_VIO_OUT(j).iNo

                        ' Offset位置を進める
                        ofset = ofset + 1

                        ' Offset位置が行数を超えたら終了
                        If ofset >= FpSpread_SheetOUT.RowCount Then Exit For

                    End If
                Next i

            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        ' The change display is switched on even when nothing was copied.
        IoAssignChanged(chgMsgOn)
    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "I/O→>OUT"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonToOut2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToOut2.Click
        Dim i As Integer
        Dim j As Integer

        Dim rng As FarPoint.Win.Spread.Model.CellRange
        ' Clears assigned OUT rows in the selection, skipping rows flagged by outKotei and rows
        ' whose tblOut is already 0.
        With FpSpread_SheetOUT
            Dim Data1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim StyleM1 As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            End If
            If rng IsNot Nothing Then

                For i = rng.Row To rng.Row + rng.RowCount - 1

                    j = i
                    ' 項目・設定値が規定の場所以外にセットされることが無いよに!
                    'ofset(PC セット場所)が重なる場所なら
                    If Not outKotei(j) Then
                        'PCの値がとれる場所なら
                        If tblOut(j) <> 0 Then
                            'FpSpreadSheetOUTのVioの値をクリアする
                            Data1.SetValue(j, 0, ghd_VIO_OUT(0))
                            ' The cleared row shows ghd_VIO_OUT(0) in blue, is locked again, and
                            ' gets tblOut 0 so the move handlers treat it as empty.
                            Dim style1 As FarPoint.Win.Spread.StyleInfo = StyleM1.GetCompositeInfo(j, 0, 0, Nothing)
                            style1.Locked = True
                            StyleM1.SetDirectInfo(j, 0, style1)

                            'FpSpreadSheetOUTの数字の値をクリアする
                            tblOut(j) = 0
                        End If
                    End If
                Next i
            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        IoAssignChanged(chgMsgOn)

    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "↑UP"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonUp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp2.Click
        ' ofset is the step for the current row only: 2 when the row above is flagged, otherwise
        ' 1.
        Dim ofset As Integer
        Dim flg As Boolean = False
        ' stepofset starts at 1 and becomes 2 once any row jumps over a flagged row, and it is
        ' never set back to 1. The final selection shift uses this value.
        Dim stepofset As Integer = 1
        Dim i As Integer
        Dim j As Integer

        Dim rng As FarPoint.Win.Spread.Model.CellRange
        With FpSpread_SheetOUT
            Dim Data1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim StyleM1 As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            End If
            If rng IsNot Nothing Then

                ' Rows are processed top-down. A selection that starts at row 0 exits at once and
                ' leaves the change display unchanged.
                For i = rng.Row To rng.Row + rng.RowCount - 1

                    ' 選択先頭行が1行目にある時は何もしない
                    If rng.Row <= 0 Then Exit Sub

                    j = i

                    ' 項目・設定値が規定の場所以外にセットされることが無いよに!

                    If Not outKotei(j) Then

                        ' 値に設定が入っている時
                        If tblOut(j) <> 0 Then

                            ' 上の行を結トリなら ステップオフセットは2行 
                            If outKotei(j - 1) Then
                                ofset = 2
                                stepofset = 2
                            Else
                                ' 上の行を結トリでないならオフセットは1行 
                                ofset = 1
                            End If

                            ' Swaps the cell text, the Locked state and the tblOut number with the
                            ' row ofset rows above.
                            Dim s As String = .Cells(j - ofset, 0).Value               ' カレント行を上の行に移す
                            Dim ck As Boolean = .Cells(j - ofset, 0).Locked
                            Dim kti As Integer = tblOut(j - ofset)
                            Dim style1 As FarPoint.Win.Spread.StyleInfo = StyleM1.GetCompositeInfo(j - ofset, 0, 0, Nothing)
                            Data1.SetValue(j - ofset, 0, .Cells(j, 0).Value)
                            style1.Locked = .Cells(j, 0).Locked
                            StyleM1.SetDirectInfo(j - ofset, 0, style1)
                            tblOut(j - ofset) = tblOut(j)
                            style1 = StyleM1.GetCompositeInfo(j, 0, 0, Nothing)
                            Data1.SetValue(j, 0, s)                               ' 上の行をカレント行に移す
                            style1.Locked = ck
                            StyleM1.SetDirectInfo(j, 0, style1)
                            tblOut(j) = kti                                        ' 上の行をカレント行に移す

                            ' 移動フラグON
                            flg = True                                                    ' 移動したのでフラグセット
                        End If

                    End If
                Next i

                ' 移動していればカーソルを1行上にずらして再選択します
                If flg Then
                    ' The earlier selection is cleared before the moved rows are added. Rows 5-7
                    ' with no fixed rows become rows 4-6.
                    .ClearSelection()
                    ' The whole selection keeps its size and moves up by stepofset. For example, a
                    ' single row 10 with row 9 flagged is selected again at row 8.
                    .AddSelection(rng.Row - stepofset, 0, rng.RowCount, rng.ColumnCount)
                End If

            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        IoAssignChanged(chgMsgOn)
    End Sub

    '----------------------------------------------------------------------------
    '   機能   : "↓DOWN"ボタンクリック処理
    '
    '   返り値 : 無し
    '
    '-----------------------------------------------------------------------------
    Private Sub ButtonDown2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown2.Click
        ' ofset is the per-row step. stepofset becomes 2 for good once any row jumps over a
        ' flagged row below it.
        Dim ofset As Integer
        Dim flg As Boolean = False
        Dim stepofset As Integer = 1
        Dim i As Integer
        Dim j As Integer

        Dim rng As FarPoint.Win.Spread.Model.CellRange
        With FpSpread_SheetOUT
            Dim Data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim StyleM As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            '選択範囲アドレス， 行数数を獲得
            rng = .GetSelection(0)
            If rng Is Nothing Then
                rng = New FarPoint.Win.Spread.Model.CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            End If
            If rng IsNot Nothing Then

                ' A selection that ends at row 66 or lower down exits before any change, and the
                ' change display is not switched on.
                For i = rng.Row To rng.Row + rng.RowCount - 1
                    ' 最終行が最終行にある時は何もしない
                    If (rng.Row + rng.RowCount - 1) >= 66 Then Exit Sub

                    ' Walks the selection from its bottom row upward, so an entry moving down
                    ' never overwrites one that has not moved yet.
                    j = rng.Row + rng.RowCount - 1 - (i - rng.Row)

                    ' 項目・設定値が規定の場所以外にセットされることが無いよに!

                    If Not outKotei(j) Then

                        ' 値に設定が入っている時
                        If tblOut(j) <> 0 Then

                            ' 下の行を印刷しないならbreakする
                            If Not .Rows(j + 1).Visible Then Exit For
                            ' 最終行でないならば
                            If j <> 33 Then
                                ' 下の行を結トリなら ステップオフセットは2行 
                                If outKotei(j + 1) Then
                                    ' The entry jumps over the flagged row below and swaps with
                                    ' row j + 2.
                                    ofset = 2
                                    stepofset = 2
                                Else
                                    ' 下の行が結トリでないならオフセットは1行 
                                    ofset = 1
                                End If

                                ' The swap moves the cell text, the Locked state and the tblOut
                                ' number as one unit.
                                Dim s As String = .Cells(j + ofset, 0).Value
                                Dim ck As Boolean = .Cells(j + ofset, 0).Locked
                                Dim kti As Integer = tblOut(j + ofset)
                                Dim style1 As FarPoint.Win.Spread.StyleInfo = StyleM.GetCompositeInfo(j + ofset, 0, 0, Nothing)
                                Data.SetValue(j + ofset, 0, .Cells(j, 0).Value)                   ' カレント行を下の行に移す
                                style1.Locked = .Cells(j, 0).Locked
                                StyleM.SetDirectInfo(j + ofset, 0, style1)
                                tblOut(j + ofset) = tblOut(j)
                                style1 = StyleM.GetCompositeInfo(j, 0, 0, Nothing)
                                Data.SetValue(j, 0, s)                  ' 下の行をカレント行に移す
                                style1.Locked = ck
                                StyleM.SetDirectInfo(j, 0, style1)
                                tblOut(j) = kti

                                ' 移動フラグON
                                flg = True
                            End If
                        End If

                    End If
                Next i

                ' 移動していればカーソルを1行下にずらして再選択します
                If flg Then
                    ' FarPoint SpreadのDBUB対応
                    ' 移動後の行が結トリならば 消去してしまった行情報があるため
                    ' 2行下に移動してください
                    If outKotei(rng.Row + stepofset) Then
                        ' If the row that rng.Row + stepofset lands on is flagged, the selection
                        ' shift grows by one more row so that it does not start on that row.
                        stepofset = stepofset + 1
                    End If
                    .ClearSelection()
                    ' The selection keeps its row count and is moved down by the computed
                    ' stepofset.
                    .AddSelection(rng.Row + stepofset, 0, rng.RowCount, rng.ColumnCount)
                End If

            End If
        End With

        ' 変更表示をON
        chgMsgOn = True
        IoAssignChanged(chgMsgOn)
    End Sub

End Class
