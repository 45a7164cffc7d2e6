' Shows one spindle's trace-arm system parameters in a FarPoint Spread sheet, lets the user edit
' them, and writes them back to the global project data. sysparaPut copies a parameter record into
' value column 3, scaling the lead values down by 100, and highlights rows flagged by the
' verification list in yellow. As cells are edited, the Change handler checks the typed value
' against checkNumCheck's ranges and restores the value saved by EditModeOn when it is rejected.
' DispChangeDataFont bolds each value that differs from the TraceArmSysParaPrev baseline. OK runs
' sysparaGet to read the sheet back, scaling the leads up by 100, then stores the record and
' updates the project tree.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Partial Public Class frmTraceArmSystemParameterSetup

    ' フォームメニューオープン引数
    Public PIdx As Integer
    ''' <summary>
    ''' PIdx and SIdx select the project and spindle in GL_System whose parameters this form edits;
    ''' every read and write of GL_System here goes through them.
    ''' </summary>
    Public SIdx As Integer
    Dim grFlag As Integer

    Dim hd() As String
    ''' <summary>
    ''' Message texts indexed by message number: entry 30 prefixes range errors and entry 41 reports
    ''' the combined-length error.
    ''' </summary>
    Dim lgKensaErrMsg() As String ' エラーメッセージ 
    ''' <summary>
    ''' Set after a valid cell edit and cleared by a successful OK; while set, closing the form asks
    ''' for confirmation first.
    ''' </summary>
    Dim chgMsgOn As Boolean

    Dim _fm As clsFormOption ' View Option

    ''' <summary>
    ''' Sheet column that holds each parameter's value; the constants below are the row index of
    ''' each parameter in that column.
    ''' </summary>
    Const INTValCol As Integer = 3
    Const TRACE_ARM As Integer = 0
    Const TABLE_SELECT = 1
    Const LENGTH1 = 2
    Const LENGTH2 = 3
    Const LENGTH2_OFFSET = 4
    Const ARM_TYPE = 5
    Const X_LEAD = 6
    Const Y_LEAD = 7
    Const Z_LEAD = 8
    Const X_PULS = 9
    Const Y_PULS = 10
    Const Z_PULS = 11
    Const LENGTH_X = 12
    Const LENGTH_Y = 13

    ''' <summary>
    ''' Baseline record that DispChangeDataFont compares cells against to decide bold or regular;
    ''' within this file only ReDrawAfterUpload assigns it.
    ''' </summary>
    Dim TraceArmSysParaPrev As STR_TRACEARM_SYSPARA
    ''' <summary>
    ''' While True, FpSpread1_Change skips validation and font updates.
    ''' </summary>
    Dim bInitial As Boolean

    ''' <summary>
    ''' Number of IdInfo.IDInfoArea entries that OK clears when the table selection switches between
    ''' zero and non-zero.
    ''' </summary>
    Dim IDInfoAreaCount As Integer
    Dim blIDInfoArea As Boolean

    Public Sub New()
        InitializeComponent()
        ' The Load handler is attached here with AddHandler rather than with a Handles clause.
        AddHandler Me.Load, AddressOf frmTraceArmSystemParameterSetup_Load
    End Sub

    ' *********************************************************************************
    '　機能：デバイスパラメータのデータ表示関数（実現、索引）クラスインスタンス
    '　引数：dev / デバイス索引
    '　戻値：
    '　機能：
    ' *********************************************************************************
    Private Sub sysparaPut(ByRef Sys As STR_TRACEARM_SYSPARA)

        ' The form-level dataModel is set here, and FpSpread1_Change reads it, so this method must
        ' run before any cell change is handled.
        dataModel = FpSpread1_Sheet1.Models.Data

        With dataModel

            .SetValue(TABLE_SELECT, INTValCol, Sys.S_PRM_TABLE_SELECT)
            .SetValue(LENGTH1, INTValCol, Sys.S_PRM_LENGTH1)
            .SetValue(LENGTH2, INTValCol, Sys.S_PRM_LENGTH2)
            .SetValue(LENGTH2_OFFSET, INTValCol, Sys.S_PRM_LENGTH2_OFFSET)
            .SetValue(ARM_TYPE, INTValCol, Sys.S_PRM_ARM_TYPE)
            ' Lead values are stored as hundredths and shown as decimals, so a stored 1250 appears
            ' as 12.5; sysparaGet multiplies by 100 to reverse this.
            .SetValue(X_LEAD, INTValCol, Sys.S_PRM_X_LEAD * 0.01)
            .SetValue(Y_LEAD, INTValCol, Sys.S_PRM_Y_LEAD * 0.01)
            .SetValue(Z_LEAD, INTValCol, Sys.S_PRM_Z_LEAD * 0.01)
            .SetValue(X_PULS, INTValCol, Sys.S_PRM_X_PULS)
            .SetValue(Y_PULS, INTValCol, Sys.S_PRM_Y_PULS)
            .SetValue(Z_PULS, INTValCol, Sys.S_PRM_Z_PULS)

        End With


        ' for verify
        Dim st As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim style As StyleInfo

        st = FpSpread1_Sheet1.Models.Style

        style = New StyleInfo
        ' Resets the background of every row from the value column rightward to white, so
        ' highlights from an earlier display are cleared before the verification rows are marked.
        FpSpread1_Sheet1.Cells(0, INTValCol, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).BackColor = Color.White

        ' 検査成績書からの起動の場合
        If GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag = True Then
            ' Highlighting runs only when the form was opened from the verification report and
            ' that project has at least one verification entry.
            If gVerifycnt(PIdx) > 0 Then

                Dim hdb As ModelDataBase
                hdb = ModelDataBase.GetInstance
                ' Looks up the localized kind label for verification entries; when the query
                ' returns no rows, the default label set just below is used.
                Dim ds As DataSet = hdb.selectVerifyData("Kind", 12, gLang)

                Dim sKind As String = "TRACE ARM Sys Param"

                If ds.Tables(0).Rows.Count > 0 Then
                    sKind = ds.Tables(0).Rows(0).Item(0)
                End If

                Dim ii As Integer
                Dim rr As Integer

                ' An entry is highlighted only when its kind matches the label and its spindle
                ' text equals the 1-based spindle number, so SIdx 0 matches "1".
                For ii = 0 To gVerifycnt(PIdx) - 1

                    ' 合致条件（機種、項目名、スピンドル）
                    If Trim(gVerify(PIdx).gVerifyDt(ii).Kind) = sKind Then
                        If gVerify(PIdx).gVerifyDt(ii).Spd = CStr(SIdx + 1) Then

                            ' The entry's Row text becomes the sheet row through Val, which gives
                            ' 0 for text that is not numeric.
                            rr = Val(gVerify(PIdx).gVerifyDt(ii).Row)

                            ' Reads the cell's existing style, changes only the back color, and
                            ' writes it back, so the cell's other style settings are kept.
                            st.GetDirectInfo(rr, INTValCol, style)
                            style.BackColor = Color.Yellow
                            st.SetDirectInfo(rr, INTValCol, style)
                        End If
                    End If
                Next ii
            End If
        End If

    End Sub


    ' *********************************************************************************
    '　機能：デバイスパラメータのデータ設定関数（画面→配列）
    '　引数：dev / デバイス索引
    '　戻値：
    '　機能：
    ' *********************************************************************************
    Private Function sysparaGet(ByRef Sys As STR_TRACEARM_SYSPARA) As Boolean

        Dim lg As Integer = 0
        Dim bRet As Boolean = True
        Dim rowIndex As Integer
        Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        ' Arguments are (row, column): each constant picks the parameter row and rowIndex 3 is the
        ' value column, the same as INTValCol.
        rowIndex = 3
        model = FpSpread1_Sheet1.Models.Data

        With model

            ' Each field is marked Update = 1 when the cell differs from the record, and then
            ' overwritten with the cell value; fields are written even if validation fails below.
            If Sys.S_PRM_TABLE_SELECT <> .GetValue(TABLE_SELECT, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_TABLE_SELECT = .GetValue(TABLE_SELECT, rowIndex)

            If Sys.S_PRM_LENGTH1 <> .GetValue(LENGTH1, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_LENGTH1 = .GetValue(LENGTH1, rowIndex)

            If Sys.S_PRM_LENGTH2 <> .GetValue(LENGTH2, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_LENGTH2 = .GetValue(LENGTH2, rowIndex)

            If Sys.S_PRM_LENGTH2_OFFSET <> .GetValue(LENGTH2_OFFSET, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_LENGTH2_OFFSET = .GetValue(LENGTH2_OFFSET, rowIndex)

            If Sys.S_PRM_ARM_TYPE <> .GetValue(ARM_TYPE, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_ARM_TYPE = .GetValue(ARM_TYPE, rowIndex)

            ' Lead cells hold decimals, so the value is multiplied by 100 before comparing and
            ' storing; for example, 12.5 becomes 1250.
            If Sys.S_PRM_X_LEAD <> .GetValue(X_LEAD, rowIndex) * 100 Then
                Sys.Update = 1
            End If
            Sys.S_PRM_X_LEAD = .GetValue(X_LEAD, rowIndex) * 100

            If Sys.S_PRM_Y_LEAD <> .GetValue(Y_LEAD, rowIndex) * 100 Then
                Sys.Update = 1
            End If
            Sys.S_PRM_Y_LEAD = .GetValue(Y_LEAD, rowIndex) * 100

            If Sys.S_PRM_Z_LEAD <> .GetValue(Z_LEAD, rowIndex) * 100 Then
                Sys.Update = 1
            End If
            Sys.S_PRM_Z_LEAD = .GetValue(Z_LEAD, rowIndex) * 100

            If Sys.S_PRM_X_PULS <> .GetValue(X_PULS, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_X_PULS = .GetValue(X_PULS, rowIndex)

            If Sys.S_PRM_Y_PULS <> .GetValue(Y_PULS, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_Y_PULS = .GetValue(Y_PULS, rowIndex)

            If Sys.S_PRM_Z_PULS <> .GetValue(Z_PULS, rowIndex) Then
                Sys.Update = 1
            End If
            Sys.S_PRM_Z_PULS = .GetValue(Z_PULS, rowIndex)


        End With

        ' The only cross-field check: the sum of LENGTH1 and LENGTH2 above 30000 rejects the whole
        ' read with message 41, and the caller then keeps the old record.
        If Sys.S_PRM_LENGTH1 + Sys.S_PRM_LENGTH2 > 30000 Then
            bRet = False
            lg = 41
        End If

        If Not bRet Then
            lgMsgOut(lg)
        End If

        Return bRet

    End Function

    ' *********************************************************************************
    '　機能：ログ出力関数
    '　引数：ログメッセージ NO，
    '　戻値：
    '　機能：システム共通エラーと異なる「lgKensaErrMsg()」で表示処理を行う
    '       ２：警告，３：エラー／パラメータエラー，9：エラー／システムエラー
    ' *********************************************************************************
    Private Sub lgMsgOut(ByVal no As Integer)

        Dim logMsg As String

        ' ログメッセージ（共通ログ）
        logMsg = lgKensaErrMsg(no)
        ' Category 3 is the parameter-error level in gMsgOut, as listed in the header above.
        gMsgOut(3, logMsg)

    End Sub

    Private Sub frmTraceArmSystemParameterSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Asks for confirmation only when there are unsaved edits and the close is not a global
        ' shutdown (GL_CloseFlag); any answer other than Yes cancels the close.
        If chgMsgOn And GL_CloseFlag = False Then
            If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' システムパラメータ再表示(NONE)
        RadioButton3.Checked = True

        ' Clearing these spindle flags records that the form is closed and has no pending edit.
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceArmSystemParameterSetup_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceArmSystemParameterSetup_Edit = False

        ' Passes the form to gFrmPosSize as the last step of closing.
        gFrmPosSize(Me, 1, 0, -1)

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Nothing is read or saved unless the user confirms message 43.
        If gMsgOut(43, "") <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        Dim tsf As New STR_TRACEARM_SYSPARA

        ' tsf is initialized and then replaced by the spindle's current record, so sysparaGet
        ' compares the cells against the stored values and sets Update where they differ.
        tsf.Init()
        tsf = GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara

        ' システムパラメータ画面をデータテーブル（セル情報）に一旦転送する
        If sysparaGet(tsf) Then

            ' テーブル選択がNONEへ変更された場合，ID情報設定エリアがある場合，登録内容をクリアする
            If (tsf.S_PRM_TABLE_SELECT = 0 And GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0) Or _
               (tsf.S_PRM_TABLE_SELECT <> 0 And GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT = 0) Then
                ' Switching TABLE_SELECT between zero and non-zero, in either direction, clears
                ' every ID information area once the user confirms, and reloads the ID area form
                ' if it is open.
                If gMsgOut(151, "") = MsgBoxResult.Yes Then
                    For ii = 0 To IDInfoAreaCount - 1
                        GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(ii).Init()
                    Next
                    ' ID情報設定画面インスタンス存在する場合，画面を更新する
                    If GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag = True Then
                        GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_W.LoadForm(4)
                    End If
                Else
                    ' Declining message 151 leaves the stored record and the ID areas unchanged.
                    Exit Sub
                End If
            End If

            ' The record is stored only after validation and, when needed, the ID-area
            ' confirmation have both passed.
            GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara = tsf

            ' Any non-zero TABLE_SELECT counts as True: it adds the trace-arm node to the project
            ' tree (mode 1) and marks it for download, while zero removes it (mode 0).
            If tsf.S_PRM_TABLE_SELECT Then
                frmMdiMain.ProjectTreeUpdate(PIdx, SIdx, 1)
                GL_System.Project(PIdx).Download_TraceArm_TreeView = True
            Else
                frmMdiMain.ProjectTreeUpdate(PIdx, SIdx, 0)
                GL_System.Project(PIdx).Download_TraceArm_TreeView = False
            End If

            ' Marks the whole project as changed, in addition to the per-field Update flags set by
            ' sysparaGet.
            GL_System.Project(PIdx).Update = 1
            ' フォーム更新後の処理

            chgMsgOn = False
            GL_System.Project(PIdx).Spindle(SIdx).frmTraceArmSystemParameterSetup_Edit = False

        End If

    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shared data model: sysparaPut assigns it and FpSpread1_Change reads it.
    ''' </summary>
    Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     Handles FpSpread1_Change event.</summary>
    ''' <param name="sender">
    '''     Source of the event.</param>
    ''' <param name="e">
    '''     Change event information.</param>
    ''' -------------------------------------------------------------------------------------
    Private Sub FpSpread1_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread1.Change

        Dim col As Integer
        Dim row As Integer

        col = e.Column
        row = e.Row

        ' Validation and font updates run only when bInitial is False.
        If bInitial = False Then

            Dim sp As FarPoint.Win.Spread.SheetView
            Dim bRet As Boolean

            sp = FpSpread1_Sheet1

            ' An empty or Nothing value is replaced with the value saved when editing began, so a
            ' parameter cell cannot be left blank.
            If Not dataModel.GetValue(e.Row, e.Column) Is Nothing Then
                If dataModel.GetValue(e.Row, e.Column).ToString <> "" Then

                    ' checkNumCheck takes the sheet row as the parameter id; for example, 50 typed
                    ' in LENGTH1 (row 2) is below 100, so it fails and the old value is restored.
                    bRet = checkNumCheck(row, dataModel.GetValue(e.Row, e.Column))

                    If bRet = False Then
                        sp.SetActiveCell(e.Row, e.Column)

                        ' The active cell is set back to the rejected cell before its old value is
                        ' restored.
                        sp.Cells(e.Row, e.Column).Value = objPreviousValues
                    Else
                        chgMsgOn = True
                    End If
                Else
                    dataModel.SetValue(e.Row, e.Column, objPreviousValues)
                End If
            Else

                dataModel.SetValue(e.Row, e.Column, objPreviousValues)
            End If

            sp = Nothing

            ' Bolds or clears the font of the changed row by comparing it with the baseline
            ' record.
            DispChangeDataFont(e.Row)


        End If

        row = e.Row

        If bInitial = False Then
            DispChangeDataFont(row)
        End If

    End Sub

    Dim objPreviousValues As Object
    Private Sub FpSpread1_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread1.EditModeOn
        ' Saves the cell's value when editing starts, so FpSpread1_Change can restore it after an
        ' empty or out-of-range entry.
        objPreviousValues = Me.FpSpread1_Sheet1.ActiveCell.Value
    End Sub

    Private Sub FpSpread1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread1.Enter
        ' Activates the form that owns the spread whenever the spread gains focus.
        Me.FpSpread1.FindForm().Activate()
    End Sub

    Private Sub FpSpread1_SubEditorOpening(ByVal sender As Object, ByVal e As SubEditorOpeningEventArgs) Handles FpSpread1.SubEditorOpening
        ' Cancels the pop-up sub-editor for date-time and number cells, so those cells are edited
        ' by typing only.
        If TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is DateTimeCellType Then
            e.Cancel = True
        ElseIf TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is NumberCellType Then
            e.Cancel = True
        End If
    End Sub

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     Change font style.</summary>
    ''' <param name="theRow">
    '''     Active row.</param>
    ''' <param name="col">
    '''     Active column.</param>
    ''' <param name="row">
    '''     Target row.</param>
    ''' -------------------------------------------------------------------------------------
    Private Sub ChangeFontStyleSp(ByVal theRow As Integer, _
                                  ByVal col As Integer, _
                                  ByVal row As Integer, _
                                  ByVal bBold As Boolean)

        ' A negative theRow means redraw all rows; otherwise only the matching row is restyled.
        If theRow = row Or theRow < 0 Then
            With Me.FpSpread1
                If bBold = True Then
                    ' Keeps the spread control's font name and size and changes only the style to
                    ' bold or regular.
                    Me.FpSpread1_Sheet1.Cells(row, col).Font = New Font(.Font.Name, .Font.Size, FontStyle.Bold)
                Else
                    Me.FpSpread1_Sheet1.Cells(row, col).Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                End If
            End With
        End If

    End Sub

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     Display change data font.</summary>
    ''' <param name="row">
    '''     Target row.</param>
    ''' -------------------------------------------------------------------------------------
    Private Sub DispChangeDataFont(ByVal row As Integer)

        ' Each parameter row is bold when its cell differs from TraceArmSysParaPrev; row -1 checks
        ' every row, and any other row checks only itself.
        Dim col As Integer = INTValCol
        Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        model = FpSpread1_Sheet1.Models.Data

        With model


            If row = -1 Or row = TABLE_SELECT Then
                ChangeFontStyleSp(row, INTValCol, TABLE_SELECT, IIf(Me.TraceArmSysParaPrev.S_PRM_TABLE_SELECT = .GetValue(1, col), False, True))
            End If

            If row = -1 Or row = LENGTH1 Then
                ChangeFontStyleSp(row, INTValCol, LENGTH1, IIf(Me.TraceArmSysParaPrev.S_PRM_LENGTH1 = .GetValue(2, col), False, True))
            End If

            If row = -1 Or row = LENGTH2 Then
                ChangeFontStyleSp(row, INTValCol, LENGTH2, IIf(Me.TraceArmSysParaPrev.S_PRM_LENGTH2 = .GetValue(3, col), False, True))
            End If

            If row = -1 Or row = LENGTH2_OFFSET Then
                ChangeFontStyleSp(row, INTValCol, LENGTH2_OFFSET, IIf(Me.TraceArmSysParaPrev.S_PRM_LENGTH2_OFFSET = .GetValue(4, col), False, True))
            End If

            If row = -1 Or row = ARM_TYPE Then
                ChangeFontStyleSp(row, INTValCol, ARM_TYPE, IIf(Me.TraceArmSysParaPrev.S_PRM_ARM_TYPE = .GetValue(5, col), False, True))
            End If

            If row = -1 Or row = X_LEAD Then
                ' The baseline lead is scaled by 0.01 to match the displayed decimal; for example,
                ' a stored 1250 compared with a cell of 12.5 gives regular, and with 13 gives
                ' bold.
                ChangeFontStyleSp(row, INTValCol, X_LEAD, IIf(Me.TraceArmSysParaPrev.S_PRM_X_LEAD * 0.01 = .GetValue(6, col), False, True))
            End If

            If row = -1 Or row = Y_LEAD Then
                ChangeFontStyleSp(row, INTValCol, Y_LEAD, IIf(Me.TraceArmSysParaPrev.S_PRM_Y_LEAD * 0.01 = .GetValue(7, col), False, True))
            End If

            If row = -1 Or row = Z_LEAD Then
                ChangeFontStyleSp(row, INTValCol, Z_LEAD, IIf(Me.TraceArmSysParaPrev.S_PRM_Z_LEAD * 0.01 = .GetValue(8, col), False, True))
            End If

            If row = -1 Or row = X_PULS Then
                ChangeFontStyleSp(row, INTValCol, X_PULS, IIf(Me.TraceArmSysParaPrev.S_PRM_X_PULS = .GetValue(9, col), False, True))
            End If

            If row = -1 Or row = Y_PULS Then
                ChangeFontStyleSp(row, INTValCol, Y_PULS, IIf(Me.TraceArmSysParaPrev.S_PRM_Y_PULS = .GetValue(10, col), False, True))
            End If

            If row = -1 Or row = Z_PULS Then
                ChangeFontStyleSp(row, INTValCol, Z_PULS, IIf(Me.TraceArmSysParaPrev.S_PRM_Z_PULS = .GetValue(11, col), False, True))
            End If

        End With


    End Sub


    Public Sub ReDrawAfterUpload()

        ' The baseline becomes the spindle's current record, and every row's font is recomputed
        ' against it.
        Me.TraceArmSysParaPrev.Init()
        Me.TraceArmSysParaPrev = GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara
        DispChangeDataFont(-1)

    End Sub


    Private Sub setSpreadSettings(ByVal row As Integer, ByVal strFormat As String, ByVal dblMinVal As Double, ByVal dblMaxVal As Double, ByVal iDecimal As Int32)
        ' Applies a number cell type with the given range, format and decimal places to the value
        ' cell of one row.
        Dim numCellType As New NumberCellType()
        numCellType.MinimumValue = dblMinVal
        numCellType.MaximumValue = dblMaxVal
        numCellType.FractionCustomFormat = strFormat
        numCellType.DecimalPlaces = iDecimal
        Me.FpSpread1_Sheet1.Cells(row, INTValCol).CellType = numCellType
    End Sub

    Private Sub sheetSet()

        ' Lengths accept whole numbers from 0 to 9999, leads two decimals up to 999.99, and pulses
        ' and LENGTH_X/Y whole numbers up to 99999; TABLE_SELECT and ARM_TYPE are not set here.
        setSpreadSettings(LENGTH1, "###0", 0, 9999, 0)
        setSpreadSettings(LENGTH2, "###0", 0, 9999, 0)
        setSpreadSettings(LENGTH2_OFFSET, "###0", 0, 9999, 0)
        setSpreadSettings(X_LEAD, "####0", 0, 999.99, 2)
        setSpreadSettings(Y_LEAD, "####0", 0, 999.99, 2)
        setSpreadSettings(Z_LEAD, "####0", 0, 999.99, 2)
        setSpreadSettings(X_PULS, "####0", 0, 99999, 0)
        setSpreadSettings(Y_PULS, "####0", 0, 99999, 0)
        setSpreadSettings(Z_PULS, "####0", 0, 99999, 0)
        setSpreadSettings(LENGTH_X, "####0", 0, 99999, 0)
        setSpreadSettings(LENGTH_Y, "####0", 0, 99999, 0)

    End Sub

    ''' <summary>
    ''' Returns False and shows a message only for a numeric value outside its row's range; text
    ''' that is not numeric, and rows not listed below, are accepted.
    ''' </summary>
    Private Function checkNumCheck(ByVal rowIndex As Integer, ByVal data As Object) As Boolean
        Dim Vmin As Double = 0
        Dim Vmax As Double = 0
        Dim format As String = ""
        Dim sErrPostfix As String = ""
        Dim outputNum As Double

        ' A value that does not parse as a Double returns True here without any range check.
        Dim bRet As Boolean = Double.TryParse(data, outputNum)
        If bRet = False Then
            Return True
        End If

        ' Rows match the constants above: 2 and 3 are the two lengths, 4 the offset, 6 to 8 the
        ' leads, and 9 to 13 the pulses and LENGTH_X/Y.
        Select Case rowIndex
            Case 2, 3 ' LENGTH1, LENGTH2
                sErrPostfix = ""
                format = "###0"
                Vmin = 100
                Vmax = 3000
            Case 4 ' OFFSET
                sErrPostfix = ""
                format = "###0"
                Vmin = 100
                Vmax = 1000
            Case 6, 7, 8  ' XYZ lead
                sErrPostfix = ""
                format = "##0.00"
                Vmin = 0
                Vmax = 650
            Case 9, 10, 11, 12, 13 ' X,Y,Z PULS, LENGTH X,Y
                sErrPostfix = ""
                format = "####0"
                Vmin = 0
                Vmax = 65000
            Case Else
                Return True

        End Select

        ' The message shows the range in the row's format; for leads that reads "0.00 - 650.00"
        ' after message 30's text.
        If Vmin > data Or Vmax < data Then
            Dim msg As String = lgKensaErrMsg(30) + Vmin.ToString(format) + " - " + Vmax.ToString(format)

            If sErrPostfix <> "" Then
                msg = msg + " (" + sErrPostfix + ")"
            End If


            MsgBox(msg)

            Return False

        End If

        Return True

    End Function


End Class
