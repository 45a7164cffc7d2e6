' Shows tightening (fastening) result records in a paged spreadsheet grid, either loaded from a
' saved result file or gathered live from the controller's spindles. When a file is read, its
' lines are normalized, sorted into GridDt/Od and drawn one page at a time. Live monitoring runs
' as a handshake. TimerMoni_Tick picks a spindle and sets ThreadReq, the ThreadProc worker loop
' polls the controller and writes a result code back into ThreadReq, and the tick turns each
' accepted result into a record through newResultData. That record is filtered, pushed into row 0
' of the grid, prepended to the temporary result file and optionally appended to a daily file.
' Paging, export and printing all reread that temporary file when it is the current source, and
' the settings tab is copied between its controls and the project ini fields by settingDisp,
' settingGet and settingCheck.
Imports Hnr2K
Imports Microsoft.VisualBasic.PowerPacks
Imports ZenvaLia.MdlCommon
Imports ZenvaLia.MdlHeader
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlHNRPrn
Imports ZenvaLia.MdlHNRCommon
Imports System.Text
Imports System.IO.Ports
Imports System.Windows.Forms

''' <summary>
''' One form instance holds the state for both the file view and the live monitor, so fields such as
''' rRa, Od, GridDt and lgDispDataKind are shared by the two modes and switch meaning with whichever
''' source was loaded last.
''' </summary>
Public Class frmFasteningResultMonitor
#Region "フィールド"
    ' 表示最大列数(行数)
    Private Const LINEMAX As Integer = 100
    ''' <summary>
    ''' Index into GL_System.Project used by nearly every method; it is public and must be set
    ''' before the form is shown.
    ''' </summary>
    Public PIdx As Integer               ' プロジェクト Index
    ''' <summary>
    ''' Chooses the spindle whose ResultAssign2 and S_PRM_UNIT define the live layout and whose
    ''' frmFasteningResultMonitor_Flag is cleared when the form closes.
    ''' </summary>
    Public SIdx As Integer               ' スピンドル  Index
    ''' <summary>
    ''' Only the value 1 is assigned here. Bit 1 selects the trace-info request (ThreadReq 1) and
    ''' the grid reset; bit 2 selects the torque/angle request (ThreadReq 2) and the data-collection
    ''' save label.
    ''' </summary>
    Dim monitorSw As Integer          ' 0:モニタしない 1:モニタのみ 2:モニタしながらデータ収集
    ''' <summary>
    ''' Round-robin cursor over the project's spindles; every path that advances it wraps to 0 when
    ''' the next index would reach SpindleCnt.
    ''' </summary>
    Dim monitorCurSIdx As Integer     ' モニタ中のスピンドル  Index
    ''' <summary>
    ''' Holds eleven entries (indexes 0 to 10). For the spindle at that index it records that a
    ''' result with code 12 has already been stored, so repeats are skipped until another outcome
    ''' clears the flag.
    ''' </summary>
    Dim rejectF() As Boolean = New Boolean(10) {}
    ''' <summary>
    ''' True while monitoring is requested. The stop button and a port error clear it, and the tick
    ''' keeps its timer running while this flag or a pending ThreadTimerMode is set.
    ''' </summary>
    Public timerFlag As Boolean = False
    Dim timerCall As Integer
    ''' <summary>
    ''' Set by the stop button. It makes the worker loops exit instead of reopening the port, and it
    ''' keeps the tick from reporting a port error for the resulting failure code.
    ''' </summary>
    Dim abortFlag As Boolean
    ''' <summary>
    ''' Selects the result column layout: Standard uses 48 items, InspectionTrq uses 64, and any
    ''' other value uses the full DataA length. File reading and monitor start both reset it to None
    ''' first.
    ''' </summary>
    Dim selectResultAssign As enSelectResultAssign

    ''' <summary>
    ''' Print-only copy of the rows reread by fileReadResultData2; POd gives their sorted order, so
    ''' PGridDt(POd(i)) is the i-th printed row.
    ''' </summary>
    Dim POd() As Integer
    Dim PGridDt() As String

    ''' <summary>
    ''' Display rows and their order: the i-th displayed entry is GridDt(Od(i)). fileReadResultData
    ''' fills Od with a sorted order, while MakeMoniterData fills it with the identity order.
    ''' </summary>
    Dim Od As Integer()
    Dim GridDt As String()
    ''' <summary>
    ''' Layout of the data currently shown; paging, redraw and printing all pass it on.
    ''' </summary>
    Dim SheetAssign As STR_RESULTASSIGN

    Dim BfPage As Integer
    ''' <summary>
    ''' Caps both the number of data lines read from a file and the number of records kept in the
    ''' temporary result file.
    ''' </summary>
    Dim lgEorMax As Integer = 655
    ''' <summary>
    ''' Number of data lines in the temporary file after its last rewrite, trimmed to one below the
    ''' cap before the new record is added.
    ''' </summary>
    Dim lgEorResultCnt As Integer

    ''' <summary>
    ''' Path of the current data source. It equals the temporary file name (gMakeEorTempFileNm)
    ''' while live records are shown and the chosen file name after a file read, and MakeMoniterData
    ''' and fileWriteResultData act only in the first case.
    ''' </summary>
    Dim lgDispDataKind As String

    Dim Ver As String
    ''' <summary>
    ''' True after monitoring starts and false after a file read. In live mode, GridDt(0) is the
    ''' column-name line of the temporary file, so paging skips one entry and page counts drop one
    ''' row.
    ''' </summary>
    Dim blnMoniFlag As Boolean = False

    ''' <summary>
    ''' Both objects are created when the port opens and recreated by the worker after each
    ''' reconnect; hnrTrqC is set to Nothing when monitoring ends, which the stop button checks.
    ''' </summary>
    Dim hnrResult As mbResultArea
    Dim hnrTrqC As mbTrqCurve
    ''' <summary>
    ''' Raw normalized lines collected by fileReadResultData before they are copied into GridDt and
    ''' sorted.
    ''' </summary>
    Dim sortRData As New ArrayList
    Dim hd() As String

    Dim _fm As clsFormOption

    Dim rRa As STR_RESULTASSIGN
    Dim rUnit As Integer
    ' ランダムジェネレート
    Dim rnd As New Random()
    Dim loadSw As Boolean

    ''' <summary>
    ''' Two worker thread slots that are aborted and joined on close when GL_ThreadSw is 1.
    ''' </summary>
    Dim ThreadP(2) As Threading.Thread      ' 履歴収集スレッド用
    ''' <summary>
    ''' Polling period in milliseconds. The tick runs every 10 ms and ThreadCount counts ticks, so a
    ''' poll starts once ThreadCount reaches ThreadInterval / 10.
    ''' </summary>
    Dim ThreadInterval As Integer           ' タイマー間隔
    Dim ThreadCount As Integer              ' タイマー間隔サンプリング
    ''' <summary>
    ''' Handshake word shared with ThreadProc. The tick writes 1 or 2 as a request, and the worker
    ''' replaces it with 10, 11, 12 or -11 (request 1) or with 20, 21 or -21 (request 2). A value
    ''' still equal to the request means the worker is busy.
    ''' </summary>
    Dim ThreadReq As Integer
    ''' <summary>
    ''' Mode 0 means the tick may start a new poll, mode 1 means it waits for the result of request
    ''' 1, and mode 2 is set for request 2.
    ''' </summary>
    Dim ThreadTimerMode As Integer          ' 0:システムタイマー応答 1:データ収集

    ''' <summary>
    ''' Torque/angle data returned by the request-2 path; ThreadReq 21 means it holds at least one
    ''' entry.
    ''' </summary>
    Dim resultArr As ArrayList

    ''' <summary>
    ''' Setting this to 1 asks ThreadProc2 to run its folder cleanup once; ThreadProc2 resets it to
    ''' 0 afterwards.
    ''' </summary>
    Dim ThreadReq2 As Integer

    ''' <summary>
    ''' Its ModeInspectionTorque flag, together with the controller version check, decides the mode
    ''' argument (1 or 0) passed each time an mbResultArea is created.
    ''' </summary>
    Private _ModelFunctionLimit As Models.ModelFunctionLimit

#End Region

    ''' <summary>
    ''' The Load handler is attached with AddHandler here rather than with a Handles clause, so it
    ''' must stay after InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmFasteningResultMonitor_Load
    End Sub

#Region "締付結果項目ListBox作成"
    ''' <summary>
    '''  SheetResultに表示可能項目ListBox作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub assignListMake(ByVal assign As STR_RESULTASSIGN)
        Dim listCnt As Integer
        Dim resultIdx As Integer()
        Dim i As Integer, j As Integer
        Dim maxListCnt As Integer

        ' The size here sets only the resultIdx buffer; the number of columns comes from
        ' GetAssignListCnt below.
        If selectResultAssign = enSelectResultAssign.Standard Then
            maxListCnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            maxListCnt = 64
        Else
            maxListCnt = assign.DataA.Length
        End If

        ' 項目名称一覧表 
        listCnt = GetAssignListCnt(assign)

        ' Ten spare columns are added after the item columns. The last column (ColumnCount - 1)
        ' holds each row's raw record line, which sheetResultDataCheck uses to decide whether the
        ' grid has data.
        FpSpread_SheetResult.ColumnCount = 0 + listCnt + 10

        ' GetResultIndex fills this buffer with 1-based indexes into GL_ResultAssign, where 0
        ' means the slot is unused; that is why the lookups below subtract 1.
        resultIdx = New Integer(maxListCnt - 1) {}
        GetResultIndex(assign, resultIdx)

        With FpSpread_SheetResult
            j = 0
            For i = 0 To listCnt - 1
                ' Zero entries are skipped and j advances only on used ones, so columns are
                ' packed. For example, resultIdx {3, 0, 7} gives column 0 the title and width of
                ' GL_ResultAssign(2) and column 1 those of GL_ResultAssign(6).
                If (resultIdx(i) <> 0) Then
                    .ColumnHeader.Cells(0, j).Text = GL_ResultAssign((resultIdx(i)) - 1).Assign
                    .Columns(j).Width = GL_ResultAssign((resultIdx(i)) - 1).Width
                    .Columns(j).Visible = True
                    .Columns(j).CanFocus = True

                    ' Each new header copies the font, colour and alignment of header cell 0, so
                    ' every column looks like the first one.
                    .ColumnHeader.Cells(0, j).Font = .ColumnHeader.Cells(0, 0).Font
                    .ColumnHeader.Cells(0, j).BackColor = .ColumnHeader.Cells(0, 0).BackColor
                    .ColumnHeader.Cells(0, j).HorizontalAlignment = .ColumnHeader.Cells(0, 0).HorizontalAlignment
                    .ColumnHeader.Cells(0, j).VerticalAlignment = .ColumnHeader.Cells(0, 0).VerticalAlignment
                    j = j + 1
                End If
            Next
            ' Every column from listCnt onward, including the spare ones and the raw-line column,
            ' is hidden, made non-focusable and set to width 0.
            For i = 0 + listCnt To .ColumnCount - 1
                .Columns(i).Visible = False
                .Columns(i).CanFocus = False
                .Columns(i).Width = 0
            Next

            ' The row count doubles as the page size: paging, startIdx and page counts all divide
            ' by RowCount, which is 100 here.
            .RowCount = LINEMAX
        End With

    End Sub
#End Region

#Region "ID選択及びJOB / CH 選択を設定"
    ''' <summary>
    ''' ID選択を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub idList()
        ' One entry per spindle holding its code address as text; dataJyokenCheck later matches
        ' incoming addresses against these labels.
        Dim strUnits(GL_System.Project(PIdx).SpindleCnt - 1) As String

        For spdlCnt As Integer = 0 To GL_System.Project(PIdx).SpindleCnt - 1

            strUnits(spdlCnt) = GL_System.Project(PIdx).Spindle(spdlCnt).SysPara.S_PRM_CODE_ADDRESS.ToString

        Next

        ' The row count passed is SpindleCnt + 1. The filters treat selector row 0 as "accept
        ' every spindle" and map row i + 1 to the i-th address.
        Call UctIdSelector.Setup(uctIdJobChSelector.SheetKind.ID, GL_System.Project(PIdx).SpindleCnt + 1, strUnits, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' JOB / CH 選択を設定
    ''' </summary>
    Private Sub jobChList(ByVal sw As Integer)
        Dim jobNo As String()
        Dim i As Integer, j As Integer

        ' A value of 0 builds the JOB sheet and any other value builds the CH sheet. Labels run
        ' from "1" to the length of spindle 0's JobUse or ChUse array, and that array is passed as
        ' the row data.
        If sw = 0 Then     ' JOB'
            ReDim jobNo(0 To GL_System.Project(PIdx).Spindle(0).JobUse.Length - 1)
            For i = 0 To jobNo.Length - 1
                jobNo(i) = (i + 1).ToString
            Next

            ' The JOB and CH sheets both take their length from spindle 0, so every spindle is
            ' assumed to share the same JOB and CH counts.
            Call UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.JOB, LINEMAX, jobNo, GL_System.Project(PIdx).Spindle(0).JobUse, Nothing)
        Else                                   ' CH
            ReDim jobNo(0 To GL_System.Project(PIdx).Spindle(0).ChUse.Length - 1)
            For j = 0 To jobNo.Length - 1
                jobNo(j) = (j + 1).ToString
            Next

            Call UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.CH, LINEMAX, jobNo, GL_System.Project(PIdx).Spindle(0).ChUse, Nothing)
        End If
    End Sub
#End Region

#Region "モニタ中ボタン制御処理"
    ''' <summary>
    ''' モニタ中ボタン制御処理
    ''' </summary>
    ''' <param name="tFlag">true:モニタ中, false:モニタ停止中</param>
    ''' <remarks></remarks>
    Public Sub autoSetDisp(ByVal tFlag As Boolean)
        ' While monitoring, every action that reads, writes or prints data or closes the form is
        ' disabled and only Stop stays enabled. The close handler also refuses to close while
        ' Cancel_Button is disabled.
        If tFlag Then
            ButtonFR.Enabled = False
            ButtonFW.Enabled = False
            ButtonPri.Enabled = False
            ButtonAssign.Enabled = False

            ButtonCtlRead.Enabled = False
            ButtonStop.Enabled = True
            Cancel_Button.Enabled = False

        Else
            ' Leaving monitor mode re-enables everything and clears the status labels and
            ' indicator colour that TimerMoni_Tick sets on each pass.
            ButtonFR.Enabled = True
            ButtonFW.Enabled = True
            ButtonPri.Enabled = True
            ButtonAssign.Enabled = True

            ButtonCtlRead.Enabled = True
            ButtonStop.Enabled = True
            Cancel_Button.Enabled = True

            LabelMoni.Text = ""
            LabelSave.Text = ""
            LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        End If
    End Sub
#End Region

#Region "設定表示"
    ''' <summary>
    ''' 設定表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub settingDisp()
        ' Grid
        If GL_System.Project(PIdx).iniFile.MR_JOBCH_SW = 0 Then
            ' MR_JOBCH_SW 0 selects JOB filtering and any other value selects CH. Passing -1 as
            ' the row count together with the stored use array loads the saved selection into the
            ' existing sheet instead of rebuilding it.
            RadioButtonJOB.Checked = True
            RadioButtonCH.Checked = False
            Call UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.JOB, -1, Nothing, Nothing, GL_System.Project(PIdx).iniFile.MR_JOB_USE)
        Else
            RadioButtonJOB.Checked = False
            RadioButtonCH.Checked = True
            Call UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.CH, -1, Nothing, Nothing, GL_System.Project(PIdx).iniFile.MR_CH_USE)
        End If

        ' Restores which spindle rows are ticked from MR_SPDL_USE in the same way.
        Call UctIdSelector.Setup(uctIdJobChSelector.SheetKind.ID, -1, Nothing, Nothing, GL_System.Project(PIdx).iniFile.MR_SPDL_USE)

        ' MR_AUTOSET 1 makes newResultData also append each accepted record to the daily file.
        If GL_System.Project(PIdx).iniFile.MR_AUTOSET = 0 Then
            CheckBoxResultUse.Checked = False
        Else
            CheckBoxResultUse.Checked = True
        End If

        ' MR_SAVE_SW 0 keeps every result, while any other value keeps only results whose
        ' judgement text is "NG"; the display and file filters read this value.
        If GL_System.Project(PIdx).iniFile.MR_SAVE_SW = 0 Then
            RadioButtonResultALL.Checked = True
            RadioButtonResultNG.Checked = False
        Else
            RadioButtonResultALL.Checked = False
            RadioButtonResultNG.Checked = True
        End If

        ' The folder and header become the directory and file-name prefix of the daily files built
        ' in newResultDataWrite.
        TextBoxSaveFolderResult.Text = GL_System.Project(PIdx).iniFile.MR_FOLDER
        TextBoxSaveHedResult.Text = GL_System.Project(PIdx).iniFile.MR_HEADER

    End Sub
#End Region

#Region "テンポラリーへの読み込み"
    ''' <summary>
    ''' 設定値をテンポラリーに読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub settingGet()
        ' Mirrors settingDisp in the other direction: the checked radio button decides both
        ' MR_JOBCH_SW and which use array (JOB or CH) receives the selection.
        If RadioButtonJOB.Checked = True Then
            GL_System.Project(PIdx).iniFile.MR_JOBCH_SW = 0
            Call UctJobChSelector.GetSelectionArray(uctIdJobChSelector.SheetKind.JOB, GL_System.Project(PIdx).iniFile.MR_JOB_USE)
        Else
            GL_System.Project(PIdx).iniFile.MR_JOBCH_SW = 1
            Call UctJobChSelector.GetSelectionArray(uctIdJobChSelector.SheetKind.CH, GL_System.Project(PIdx).iniFile.MR_CH_USE)
        End If

        Call UctIdSelector.GetSelectionArray(uctIdJobChSelector.SheetKind.ID, GL_System.Project(PIdx).iniFile.MR_SPDL_USE)

        ' Both switches are stored as 0 or 1, matching the comparisons in settingCheck and the
        ' tests in the save and display paths.
        GL_System.Project(PIdx).iniFile.MR_AUTOSET = IIf((CheckBoxResultUse.Checked) = False, 0, 1)
        GL_System.Project(PIdx).iniFile.MR_SAVE_SW = IIf(RadioButtonResultALL.Checked = True, 0, 1)

        GL_System.Project(PIdx).iniFile.MR_FOLDER = TextBoxSaveFolderResult.Text
        GL_System.Project(PIdx).iniFile.MR_HEADER = TextBoxSaveHedResult.Text

    End Sub
#End Region

#Region "項目の選択チェック　 : CheckInput()"
    ''' <summary>
    ''' 項目の選択チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Function CheckInput() As Boolean
        ' Requires at least one ticked row in the JOB sheet and at least one in the ID sheet; the
        ' first empty count returns False at once.
        Dim selCnt As Integer = 0

        For i As Integer = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.JOB) - 1
            If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.JOB, i) Then
                selCnt = selCnt + 1
            End If
        Next

        If selCnt = 0 Then
            Return False
        End If

        selCnt = 0

        For i As Integer = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1
            If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i) Then
                selCnt = selCnt + 1
            End If
        Next

        If selCnt = 0 Then
            Return False
        End If

        Return True

    End Function
#End Region

#Region "Iniファイルと設定項目チェック　: settingCheck()"
    ''' <summary>
    ''' Iniファイルと設定項目チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function settingCheck() As Boolean
        Dim row As Integer
        ' Returns True when any control differs from the values held in the project ini fields;
        ' callers use this to ask before discarding edits.
        Dim rtn As Boolean = False

        ' Grid
        If RadioButtonJOB.Checked = True Then
            ' If the JOB/CH mode itself changed, the rows are not compared, because the two sheets
            ' are not comparable.
            If GL_System.Project(PIdx).iniFile.MR_JOBCH_SW <> 0 Then
                rtn = True
            End If
        Else
            If GL_System.Project(PIdx).iniFile.MR_JOBCH_SW <> 1 Then
                rtn = True
            End If
        End If

        If rtn = False Then
            If RadioButtonJOB.Checked = True Then
                ' Compares each JOB row, as 0 or 1, with the stored MR_JOB_USE entry and stops at
                ' the first difference.
                For row = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.JOB) - 1
                    If GL_System.Project(PIdx).iniFile.MR_JOB_USE(row) <> UctJobChSelector.GetSelectByInt(uctIdJobChSelector.SheetKind.JOB, row) Then
                        rtn = True
                        Exit For
                    End If
                Next
            Else
                ' Compares each CH row with MR_CH_USE in the same way.
                For row = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.CH) - 1
                    If GL_System.Project(PIdx).iniFile.MR_CH_USE(row) <> UctJobChSelector.GetSelectByInt(uctIdJobChSelector.SheetKind.CH, row) Then
                        rtn = True
                        Exit For
                    End If
                Next
            End If
        End If

        ' UCT ID選択
        For row = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1
            ' This loop has no early exit, but the result is the same because rtn only ever
            ' becomes True.
            If GL_System.Project(PIdx).iniFile.MR_SPDL_USE(row) <> UctIdSelector.GetSelectByInt(uctIdJobChSelector.SheetKind.ID, row) Then
                rtn = True
            End If
        Next

        ' Each remaining field is compared in the same 0/1 or text form that settingGet would
        ' store.
        If GL_System.Project(PIdx).iniFile.MR_AUTOSET <> (IIf(CheckBoxResultUse.Checked = False, 0, 1)) Then
            rtn = True
        End If
        If GL_System.Project(PIdx).iniFile.MR_SAVE_SW <> IIf(RadioButtonResultALL.Checked = True, 0, 1) Then
            rtn = True
        End If

        If GL_System.Project(PIdx).iniFile.MR_FOLDER <> TextBoxSaveFolderResult.Text Then
            rtn = True
        End If

        If GL_System.Project(PIdx).iniFile.MR_HEADER <> TextBoxSaveHedResult.Text Then
            rtn = True
        End If

        Return rtn

    End Function
#End Region

#Region "　設定変更確保"
    Private Sub frmFasteningResultMonitor_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' 実行結果の設定が変更されていないか確認
        If settingCheck() = True Then
            ' Message 44 asks whether to discard the changes; any answer other than Yes cancels
            ' the close.
            If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                e.Cancel = True
            End If
        End If

        ' フォームが閉じる時にアプリケーションを終了することを判断するためにコードを追加させて頂きました。
        Dim st As New Diagnostics.StackTrace(True)
        ' The method seven frames up the call stack is inspected. When it is DefFrameProc and the
        ' form has a parent form, the handler returns with e.Cancel left as set above, so the
        ' check on Cancel_Button below is skipped for that path.
        Dim catName As String = st.GetFrame(7).GetMethod.Name

        If catName = "DefFrameProc" Then
            If Not Me.ParentForm Is Nothing Then
                Return
            End If
        End If

        ' Otherwise closing is allowed only while Cancel_Button is enabled (no read or monitor in
        ' progress) or when GL_CloseFlag is set; the empty Then branch leaves e.Cancel unchanged.
        If (Cancel_Button.Enabled Or GL_CloseFlag) Then
        Else
            e.Cancel = True
        End If

    End Sub

#End Region

#Region "フォームクロース処理"
    ''' <summary>
    ''' フォームクロース処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmFasteningResultMonitor_FormClosed(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' When the threaded mode is on, both workers are aborted and joined before the port is
        ' touched, so neither one is left polling a closed port.
        If (GL_ThreadSw = 1) Then
            ThreadP(0).Abort()
            ThreadP(0).Join()
            ThreadP(1).Abort()
            ThreadP(1).Join()
        End If

        ' If monitoring is still active, the timer is stopped, the port is closed and the
        ' indicator stops blinking. If the timer was already off, only the flag is cleared.
        If timerFlag Then
            If Not TimerMoni.Enabled Then
                timerFlag = False
            Else
                TimerMoni.Enabled = False
                timerFlag = False
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()

                ButtonStop.Enabled = True
            End If
        End If

        ' Cleared on every close path so the spindle's flag reflects that this monitor is no
        ' longer open.
        GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultMonitor_Flag = False

        Call gFrmPosSize(Me, 1, 0, -1)
    End Sub
#End Region

#Region "印刷フォルダー選定処理"

    ''' <summary>
    ''' 印刷フォルダー選定処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closing goes through FormClosing, so unsaved-settings and busy checks still apply.
        Me.Close()


    End Sub


    Private Sub ButtonSaveFolderResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveFolderResult.Click
        ' The dialog opens at the folder currently typed, and only an OK result replaces the text.
        FolderBrowserDialog1.SelectedPath = TextBoxSaveFolderResult.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxSaveFolderResult.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

#End Region

#Region "設定確保処理"
    ''' <summary>
    ''' 設定確保処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonSetSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetSave.Click
        Dim msg As String
        ' Checks run in order: a header is present, at least one JOB and ID row is ticked, and the
        ' folder exists. Each failure focuses the offending control and nothing is stored.
        If TextBoxSaveHedResult.Text = "" Then
            Call gMsgOut(3, "")
            TextBoxSaveHedResult.Focus()
            Exit Sub
        End If

        If Not CheckInput() Then
            Call gMsgOut(111, "")
            ButtonSetSave.Focus()
            Exit Sub
        End If

        If System.IO.Directory.Exists(TextBoxSaveFolderResult.Text) = False Then
            Call gMsgOut(3, "")
            TextBoxSaveFolderResult.Focus()
            Exit Sub
        End If

        If System.IO.Path.IsPathRooted(TextBoxSaveFolderResult.Text) = False Then
            ' 絶対パスではなかった時の処理
        End If

        ' Message 59 asks for confirmation; only Yes lets settingGet copy the controls into the
        ' ini fields.
        If gMsgOut(59, "") <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        ' After this copy settingCheck reports no change, so closing or leaving the tab no longer
        ' prompts.
        Call settingGet()

    End Sub
#End Region

    Private Sub TabControlMoni_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        Dim msg As String

        ' Applies only when leaving tab index 1. If its settings differ from the ini fields, No
        ' keeps the user on the tab and Yes reverts the controls to the stored values through
        ' settingDisp.
        If sender.SelectedIndex = 1 Then
            ' 実行結果の設定が変更されていないか確認
            If settingCheck() = True Then
                If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                    e.Cancel = True
                Else
                    settingDisp()
                End If
            End If
        End If

    End Sub

    Private Sub TabControlMoni_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        Dim msg As String

        ' While monitoring, every tab change is cancelled regardless of the target index.
        If timerFlag Then
            If sender.SelectedIndex = 1 Then
                e.Cancel = True
            Else
                e.Cancel = True
            End If
        End If

        ' When the change is allowed, the button states are refreshed for the current monitoring
        ' state.
        If e.Cancel = False Then
            Call autoSetDisp(timerFlag)
        End If

    End Sub

    ''' <summary>
    ''' JOB/CH選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButtonJOB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles RadioButtonJOB.CheckedChanged, RadioButtonCH.CheckedChanged
        ' The event fires for both buttons of the pair; only the one that became checked
        ' continues, so the sheet is rebuilt once.
        If CType(sender, System.Windows.Forms.RadioButton).Checked = False Then Exit Sub

        ' NONE means the selector has not been set up yet, for example while settingDisp is
        ' changing the radio buttons during loading.
        If Me.UctJobChSelector.DisplayedSheetKind = uctIdJobChSelector.SheetKind.NONE Then Exit Sub

        ' Skips the rebuild when the sheet already shown matches the checked button, which keeps
        ' the current selection.
        If (Me.RadioButtonJOB.Checked AndAlso (Me.UctJobChSelector.DisplayedSheetKind = uctIdJobChSelector.SheetKind.JOB)) OrElse (Me.RadioButtonCH.Checked AndAlso (Me.UctJobChSelector.DisplayedSheetKind = uctIdJobChSelector.SheetKind.CH)) Then
            Exit Sub
        End If

        ' Rebuilds the selector sheet with fresh 1..n labels for the chosen kind.
        Call jobChList(IIf(RadioButtonJOB.Checked, 0, 1))

        Select Case sender.tag
            Case 0

            Case 1

        End Select

    End Sub

#Region "ファイル読込"
    ''' <summary>
    ''' ファイル読込
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonFR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFR.Click
        Dim fnm As String = ""

        ' Every action button is disabled and DoEvents repaints them, so nothing else can start
        ' while the file loads.
        ButtonFW.Enabled = False
        ButtonFR.Enabled = False
        ButtonPri.Enabled = False
        ButtonCtlRead.Enabled = False
        ButtonStop.Enabled = False
        ButtonAssign.Enabled = False

        Cancel_Button.Enabled = False

        ButtonPageInc.Enabled = False
        ButtonPageDec.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        ' Switches paging to file mode: rows are numbered from 1 and GridDt(0) is a data row, not
        ' a header line.
        blnMoniFlag = False

        ' A result of 1 means a file was chosen, and fnm then holds its path.
        If OpenFileNameSelect(Me, gCommonMsgData(10), fnm, GL_StartIni.FILE_MONITORRESULT) = 1 Then
            If HNRFileCheck(fnm, "EH2_FasMonitor_") = 0 Then
                GL_System.Project(PIdx).iniFile.FILE_MONITORRESULT = fnm
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor        ' wait
                Dim ra As New STR_RESULTASSIGN

                ' On success the path is remembered globally and the total page count is
                ' refreshed. fileReadResultData has already drawn page 1.
                If fileReadResultData(fnm, ra) Then
                    GL_StartIni.FILE_MONITORRESULT = GL_System.Project(PIdx).iniFile.FILE_MONITORRESULT
                    DispMaxPage(ra)
                End If
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Else
                ' ファイル名称不正

            End If
        End If
        ' Buttons are re-enabled on every outcome, including a cancelled dialog or a failed read.
        ButtonFW.Enabled = True
        ButtonFR.Enabled = True
        ButtonPri.Enabled = True
        ButtonCtlRead.Enabled = True
        ButtonStop.Enabled = True
        ButtonAssign.Enabled = True

        Cancel_Button.Enabled = True

        ButtonPageInc.Enabled = True
        ButtonPageDec.Enabled = True
    End Sub
#End Region

#Region "表示データListBox作成"
    ''' <summary>
    ''' 表示データListBox作成
    ''' </summary>
    ''' <param name="assign"></param>
    ''' <remarks></remarks>
    Private Sub resultDataDisp(ByVal assign As STR_RESULTASSIGN)
        Dim dispDataGridCell() As Integer
        Dim dataCells() As String
        Dim cellNo As Integer
        Dim resultNo As Integer
        Dim i As Integer, j As Integer, k As Integer
        Dim intMaxCnt As Integer
        Dim judgeNo As Integer, jobNo As Integer, idNo As Integer
        Dim pgIdx As Integer
        Dim startIdx As Integer
        Dim SheetDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim sBColor() As System.Drawing.Color
        Dim str As String
        Dim sArray() As String
        Dim strData As String
        Dim SheetDataModelNew As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim hanteiNo As UInt32
        Dim hanteiNo2 As UInt32
        Dim hanteiNo3 As UInt32

        ' Layout is suspended for the whole rebuild and resumed once at the end, so the grid
        ' repaints only once.
        FpSpreadResult.SuspendLayout()

        intMaxCnt = assign.DataA.Length

        ' This mapping from item number to grid column is passed to GetResultDispIndex for every
        ' cell.
        ReDim dispDataGridCell(0 To intMaxCnt - 1)
        GetResultIndex(assign, dispDataGridCell)

        ' 項目リスト
        assignListMake(assign)

        ' 各番号セット
        judgeNo = GetAssignListToIndex(assign, assign.DataA(4))       ' 判定番号
        ' The judgement, job and ID items sit at DataA slots 4, 38 and 46. Their field positions
        ' in a record select the special rendering below.
        jobNo = GetAssignListToIndex(assign, assign.DataA(38))      ' job番号
        idNo = GetAssignListToIndex(assign, assign.DataA(46))      ' ID番号

        With FpSpread_SheetResult
            ' Sheet Reset
            SheetDataModel = .Models.Data
            ' Every cell is emptied and whitened first, so a partial last page shows no leftovers
            ' from the previous page.
            For i = 0 To .RowCount - 1
                For j = 0 To .ColumnCount - 1
                    SheetDataModel.SetValue(i, j, "")
                Next
            Next
            FpSpread_SheetResult.Cells(0, 0, .RowCount - 1, .ColumnCount - 1).BackColor = System.Drawing.Color.White
        End With

        k = 0

        ' TextPageCheck clamps the page typed in the box and writes the clamped value back into
        ' it.
        pgIdx = TextPageCheck(Val(TextBoxPage.Text))

        With FpSpread_SheetResult
            If blnMoniFlag = True Then
                ' Live data starts one entry later because GridDt(0) then holds the column-name
                ' line. Page 2 gives startIdx (2 - 1) * 100 + 1 = 101 with labels 101 to 200; from
                ' a file, page 2 starts at 100 with labels 101 to 200.
                startIdx = ((pgIdx - 1) * .RowCount) + 1
            Else
                startIdx = (pgIdx - 1) * .RowCount
            End If
        End With

        ' 表示
        For i = startIdx To startIdx + FpSpread_SheetResult.RowCount - 1
            With FpSpread_SheetResult
                If blnMoniFlag Then
                    .RowHeader.Cells(i - startIdx, 0).Text = CStr(i)
                Else
                    .RowHeader.Cells(i - startIdx, 0).Text = CStr(i + 1)
                End If

            End With

            ' データがリスト内なら
            If Od.GetLength(0) - 1 >= i Then
                strData = GridDt(Od(i))
                dataCells = strData.Split(","c)

                ' AssignDataJudgeMake returns one comma-separated code per field. Each code picks
                ' a background colour below, so field j - 2 of the record gets colour sBColor(j -
                ' 2).
                str = AssignDataJudgeMake(GL_System.Project(PIdx), assign, GridDt(Od(i)), selectResultAssign, 0, 0)
                sArray = str.Split(","c)

                ReDim sBColor(0 To sArray.GetLength(0))
                For j = 0 To sArray.GetLength(0) - 1
                    If sArray(j) = "" Then
                        sBColor(j) = gGridColor(0)
                    ElseIf sArray(j) = " " Then
                        sBColor(j) = gGridColor(1)
                    ElseIf sArray(j) = "O" Then
                        sBColor(j) = gGridColor(2)
                    ElseIf sArray(j) = "H" Then
                        sBColor(j) = gGridColor(5)
                    ElseIf sArray(j) = "L" Then
                        sBColor(j) = gGridColor(4)
                    ElseIf sArray(j) = "N" Then
                        sBColor(j) = gGridColor(3)
                    ElseIf sArray(j) = "1" Then
                        sBColor(j) = gGridColor(6)
                    ElseIf sArray(j) = "n" Then
                        sBColor(j) = gGridColor(7)
                    ElseIf sArray(j) = "E" Then
                        sBColor(j) = gGridColor(9)
                    ElseIf sArray(j) = "P" Then
                        sBColor(j) = gGridColor(10)
                    Else
                        sBColor(j) = System.Drawing.Color.LightGray
                    End If
                Next

                With FpSpread_SheetResult
                    SheetDataModelNew = .Models.Data
                    ' Record fields 0 and 1 line up with the "Pointer,Flag" columns of the file
                    ' header and are not shown; item fields start at index 2, which is why colour
                    ' and result numbers use j - 2.
                    For j = 2 To UBound(dataCells)
                        ' 入力時チェック情報は動作処理に追加なのでここではチェックしない  2011.04.18(Mon)

                        resultNo = GetResultSignalNo(assign, j - 2)       ' 結果 No
                        ' GetResultSignalNo gives the DataA slot for field j - 2, and
                        ' GetResultDispIndex turns that item into its packed grid column.
                        cellNo = GetResultDispIndex(assign.DataA(resultNo), dispDataGridCell)            ' 項目 No

                        If j = judgeNo Then
                            Dim gNo As String

                            gNo = ""


                            ' The judgement cell shows the text GetHantei produces instead of the
                            ' raw value; "NG" overrides the cell colour with gGridColor(8).
                            GetHantei(dataCells(j).Replace("""", ""), gNo, hanteiNo)
                            SheetDataModelNew.SetValue(k, cellNo, gNo)
                            If gNo = "NG" Then
                                sBColor(j - 2) = gGridColor(8)
                            End If
                        ElseIf j = jobNo Then
                            Dim gNo As String

                            gNo = ""


                            ' The job field is rendered the same way through GetHantei2.
                            GetHantei2(dataCells(j).Replace("""", ""), gNo, hanteiNo2)
                            SheetDataModelNew.SetValue(k, cellNo, gNo)
                            If gNo = "NG" Then
                                sBColor(j - 2) = gGridColor(8)
                            End If
                        ElseIf j = idNo Then
                            Dim gNo As String

                            gNo = ""


                            ' The ID field is shown through GetHantei3, but its NG colour depends
                            ' on a non-zero hanteiNo3 code rather than on the text.
                            GetHantei3(dataCells(j).Replace("""", ""), gNo, hanteiNo3)
                            SheetDataModelNew.SetValue(k, cellNo, gNo)
                            If hanteiNo3 <> 0 Then
                                sBColor(j - 2) = gGridColor(8)
                            End If
                        Else

                            SheetDataModelNew.SetValue(k, cellNo, dataCells(j).Replace("""", ""))
                        End If
                        .Cells(k, cellNo).BackColor = sBColor(j - 2)

                    Next
                    ' The raw record is kept in the hidden last column, so sheetResultDataCheck
                    ' can tell filled rows from blank ones.
                    SheetDataModelNew.SetValue(k, .ColumnCount - 1, GridDt(Od(i)))

                    k = k + 1
                    ' Stops once the page is full, even if more entries remain after this page.
                    If k = .RowCount Then
                        Exit For
                    End If
                End With
            End If
        Next
        Call FpSpreadResult.ResumeLayout(True)
    End Sub
#End Region

#Region "1ページの項目数:25,記録条件チェック"
    ''' <summary>
    ''' 1ページの項目数:25,記録条件チェック
    ''' </summary>
    ''' <param name="prm1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function dataJyokenCheck(ByVal prm1 As String) As Boolean
        Dim i As Integer

        Dim rc As Boolean = False

        ' Row 0 ticked accepts every spindle. Otherwise the first row i + 1 whose address equals
        ' prm1 decides: ticked gives True, unticked gives False. An address found in no row gives
        ' False.
        If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) = False Then
            For i = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 2
                If prm1 = UctIdSelector.GetAddress(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                    If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i + 1) = False Then
                        Exit For
                    Else
                        rc = True
                        Exit For
                    End If
                End If
            Next
        Else
            rc = True
        End If

        Return rc

    End Function
#End Region

#Region "記録データの条件チェック"
    ''' <summary>
    ''' 記録データの条件チェック
    ''' </summary>
    ''' <param name="assign"></param>
    ''' <param name="sw"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function dataJyokenCheck2(ByVal assign As STR_RESULTASSIGN, ByVal prm1 As String, _
            ByVal unit As Integer, ByVal sw As Integer) As Boolean
        Dim pRdata As String
        Dim rkekkastr() As String
        Dim hanteiStr, hanteiStr2 As String
        Dim i As Integer, j As Integer, k As Integer
        Dim hanteiNo As UInt32
        Dim hanteiNo2 As UInt32

        ' Starts at True, and each active filter below can only turn it False, so a record must
        ' pass all of them.
        dataJyokenCheck2 = True

        pRdata = prm1
        rkekkastr = pRdata.Split(","c)

        ' Quotes are removed from every field before comparison, because the selector addresses
        ' are plain text.
        For i = 0 To UBound(rkekkastr)
            rkekkastr(i) = rkekkastr(i).Replace("""", "")
        Next

        j = 0
        ' The spindle filter runs only when DataA slot 0 is set (non-zero). Unlike
        ' dataJyokenCheck, a value that matches no selector row leaves the result True.
        If assign.DataA(j) Then
            k = GetAssignListToIndex(assign, assign.DataA(j))        ' スピンドル Index
            If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) = False Then
                For i = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 2
                    If rkekkastr(k) = UctIdSelector.GetAddress(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                        If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                            Exit For
                        Else
                            dataJyokenCheck2 = False
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        ' Slot 8 is checked against the JOB sheet, and only while the JOB radio button is checked.
        j = 8
        If assign.DataA(j) Then
            k = GetAssignListToIndex(assign, assign.DataA(j))        ' スピンドル Index
            If RadioButtonJOB.Checked Then
                If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.JOB, 0) = False Then
                    For i = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.JOB) - 2
                        If rkekkastr(k) = UctJobChSelector.GetAddress(uctIdJobChSelector.SheetKind.JOB, i + 1) Then
                            If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.JOB, i + 1) Then
                                Exit For
                            Else
                                dataJyokenCheck2 = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' Slot 1 is checked against the CH sheet, and only while the CH radio button is checked.
        j = 1
        If assign.DataA(j) Then
            k = GetAssignListToIndex(assign, assign.DataA(j))        ' スピンドル Index
            If RadioButtonCH.Checked Then
                If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.CH, 0) = False Then
                    For i = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.CH) - 2
                        If rkekkastr(k) = UctJobChSelector.GetAddress(uctIdJobChSelector.SheetKind.CH, i + 1) Then
                            If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.CH, i + 1) Then
                                Exit For
                            Else
                                dataJyokenCheck2 = False
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' Slot 4 is the judgement. With sw 0 the monitor switch MR_SAVE_SW applies, otherwise the
        ' data-collection switch DC_SAVE_SW; a non-zero switch rejects anything whose GetHantei
        ' text is not "NG".
        j = 4
        If assign.DataA(j) Then
            k = GetAssignListToIndex(assign, assign.DataA(j))        ' スピンドル Index
            If sw = 0 Then
                If GL_System.Project(PIdx).iniFile.MR_SAVE_SW <> 0 Then
                    hanteiStr = ""

                    GetHantei(rkekkastr(k).Replace("""", ""), hanteiStr, hanteiNo)

                    '判定NG
                    If hanteiStr = "NG" Then
                    Else
                        dataJyokenCheck2 = False
                        ' TOLERENCE
                    End If
                End If
            Else
                If GL_System.Project(PIdx).iniFile.DC_SAVE_SW <> 0 Then
                    ' DATACOLLECTION
                    hanteiStr2 = ""

                    GetHantei(rkekkastr(k).Replace("""", ""), hanteiStr2, hanteiNo2)

                    '判定NG
                    If hanteiStr2 = "NG" Then
                    Else
                        dataJyokenCheck2 = False
                        ' TOLERENCE
                    End If
                End If
            End If
        End If

    End Function
#End Region

#Region "ファイル読込み"
    ''' <summary>
    ''' ファイル読込み
    ''' </summary>
    ''' <param name="fnm"></param>
    ''' <param name="assign"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fileReadResultData2(ByVal fnm As String, ByRef assign As STR_RESULTASSIGN) As Boolean
        ' Rereads a result file for printing into PGridDt/POd, leaving the displayed GridDt/Od
        ' untouched. It keeps the current selectResultAssign instead of detecting the layout from
        ' the file, and it has no version check.
        Dim sr As System.IO.StreamReader = Nothing
        Dim readData As String = ""
        Dim i As Integer, j As Integer, intMaxCnt As Integer
        Dim pResultDataGrid As ArrayList
        Dim strLine As String
        Dim strData As String

        Dim ddArray() As String
        Dim rd() As String

        Dim ret As Boolean
        Dim OdIdx As Integer
        Dim aCnt(2) As Integer
        Dim ms1() As String
        Dim ms2() As String
        Dim ms3() As String

        Dim j1 As Integer
        Dim j2 As Integer
        Dim j3 As Integer
        Dim unit As Integer

        pResultDataGrid = New ArrayList

        If selectResultAssign = enSelectResultAssign.Standard Then
            intMaxCnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            intMaxCnt = 64
        Else
            intMaxCnt = assign.DataA.Length
        End If

        ' Init resets the layout before the header lines overwrite its DataA and IndexA entries.
        assign.Init(GL_System.Project(PIdx), 1, selectResultAssign)

        OdIdx = -1

        pResultDataGrid.Clear()

        Dim ErrSw As Integer = 0

        Try
            sr = New System.IO.StreamReader(fnm, System.Text.Encoding.Default)
        Catch ex As Exception
            ' A file that cannot be opened leaves the row list empty and OdIdx at 0, so the
            ' function returns False after the empty arrays are built.
            ErrSw = 1
        End Try

        If ErrSw = 0 Then
            Try
            ' The first three lines are the leading text, the version and the unit; the next line
            ' holds item numbers after two leading empty fields, hence i + 2.
            readData = sr.ReadLine()
            Ver = sr.ReadLine() ' ver
            unit = Val(sr.ReadLine())        ' unit

            readData = sr.ReadLine() 'item No
            rd = readData.Split(","c)
            For i = 0 To intMaxCnt - 1
                assign.DataA(i) = rd(i + 2)
            Next

            readData = sr.ReadLine()
            ret = CheckIndexData(readData)
            If ret Then
                rd = readData.Split(","c)
                For i = 0 To intMaxCnt - 1
                    assign.IndexA(i) = rd(i + 2)
                Next
                readData = sr.ReadLine() ' Data Name
            Else 'For旧UI版 フラグなし 
                For i = 0 To intMaxCnt - 1
                    assign.IndexA(i) = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign.IndexA(i)
                Next
            End If

            j = 0
            Do While sr.Peek() <> -1
                readData = sr.ReadLine()        ' Data
                ' Blank lines are skipped without counting toward the 655-line cap.
                If readData = "" Then
                    Continue Do
                End If

                ' Each line is normalized for its file version and layout before it is stored.
                readData = DeleteHanteiPart(GL_System.Project(PIdx), readData, Ver, selectResultAssign)

                strLine = AssignDataMake(assign, readData, Ver)
                pResultDataGrid.Add(strLine)
                j = j + 1
                If j >= lgEorMax Then
                    Exit Do
                End If
            Loop
            sr.Close()
            sr = Nothing
            Finally
                If sr IsNot Nothing Then sr.Close()
            End Try
        Else
            OdIdx = 0
        End If
        ''データ分

        ReDim aCnt(2)
        ' The sort keys are the fields of DataA slots 0, 3 and 2. The per-key settings (2, 1, 1)
        ' and modes (0, 2, 0) match the display sort, except that the final flag is False here and
        ' True there.
        j1 = GetAssignListToIndex(assign, assign.DataA(0))
        j2 = GetAssignListToIndex(assign, assign.DataA(3))
        j3 = GetAssignListToIndex(assign, assign.DataA(2))
        ReDim PGridDt(0 To pResultDataGrid.Count - 1)
        ReDim ms1(0 To pResultDataGrid.Count - 1)
        aCnt(0) = 2
        ReDim ms2(0 To pResultDataGrid.Count - 1)
        aCnt(1) = 1
        ReDim ms3(0 To pResultDataGrid.Count - 1)
        aCnt(2) = 1

        For i = 0 To pResultDataGrid.Count - 1
            PGridDt(i) = CType(pResultDataGrid(i), String)

            strData = PGridDt(i)
            ddArray = strData.Split(","c)
            ms1(i) = ddArray(j1).Replace("""", "")
            ms2(i) = ddArray(j2).Replace("""", "")
            ms3(i) = ddArray(j3).Replace("""", "")
        Next
        POd = Sort3D(ms1, 0, ms2, 2, ms3, 0, aCnt, False)

        ' A failed sort clears OdIdx, so the function returns False; otherwise OdIdx is still -1
        ' and the result is True.
        If POd Is Nothing Then
            OdIdx = 0
        End If

        fileReadResultData2 = (OdIdx <> 0)
    End Function
#End Region

    Private Function fileReadResultData(ByVal fnm As String, ByRef assign As STR_RESULTASSIGN) As Boolean
        Dim sr As System.IO.StreamReader = Nothing
        Dim readData As String
        Dim strData As String
        Dim i As Integer, j As Integer, intMaxCnt As Integer

        Dim ddArray() As String
        Dim rd() As String

        Dim ret As Boolean
        Dim OdIdx As Integer
        Dim s1 As String
        Dim aCnt(2) As Integer
        Dim ms1() As String
        Dim ms2() As String
        Dim ms3() As String

        Dim j1 As Integer
        Dim j2 As Integer
        Dim j3 As Integer
        Dim unit As Integer

        ' OdIdx stays -1 on success and becomes 0 on failure. The early GoTo Ende exits skip the
        ' assignment and leave the default result, False.
        OdIdx = -1

        j = 0
        sortRData.Clear()

        ' The layout is reset here and detected again from the number of item columns in the file.
        selectResultAssign = enSelectResultAssign.None

        Dim ErrSw As Integer = 0
        Try
            sr = New System.IO.StreamReader(fnm, System.Text.Encoding.Default)
        Catch ex As Exception
            ErrSw = 1
        End Try

        If ErrSw = 0 Then
            Try
            readData = sr.ReadLine()
            Ver = sr.ReadLine() ' ver
            ' ファイルバージョン対応
            If Double.Parse(Ver.Substring(0, 5)) <= 2.01 Then
                ' ファイルバージョンアップ
                Call gMsgOut(164, "")

                ' The first five characters of the version line must parse above 2.01. The writers
                ' produce the form "02.01.05", whose first five characters "02.01" give 2.01, so
                ' such a file is rejected with message 164, while "02.02.00" gives 2.02 and
                ' passes.
                sr.Close()
                sr = Nothing
                GoTo Ende
            End If

            unit = Val(sr.ReadLine())        ' unit

            readData = sr.ReadLine() 'item No
            rd = readData.Split(","c)
            ' The item count is the number of fields minus the two leading ones. 48 selects
            ' Standard and 64 selects InspectionTrq; any other count, for example 50, falls back
            ' to Standard with 48 items. Because intMaxCnt starts at 0, this runs for any item
            ' line with more than two fields.
            If rd.Length - 2 <> intMaxCnt Then
                '締付結果項目選択変更対応
                If rd.Length - 2 = 48 Then
                    intMaxCnt = 48
                    selectResultAssign = enSelectResultAssign.Standard
                ElseIf rd.Length - 2 = 64 Then
                    intMaxCnt = 64
                    selectResultAssign = enSelectResultAssign.InspectionTrq
                Else
                    intMaxCnt = 48
                    selectResultAssign = enSelectResultAssign.Standard
                End If
            End If

            ' Init must run after the layout is detected and before DataA is filled, so the arrays
            ' match the chosen item count.
            assign.Init(GL_System.Project(PIdx), 1, selectResultAssign)

            For i = 0 To intMaxCnt - 1
                assign.DataA(i) = rd(i + 2)
            Next

            readData = sr.ReadLine()
            ' This reader requires the index line. A file without one is refused with the same
            ' message 164 as an old version, unlike the print reader, which falls back.
            ret = CheckIndexData(readData)      ' もしあれば項目Noの次にレコードのＩｎｄｅｘ一覧のNOどデータNoが出力
            If ret Then
                rd = readData.Split(","c)
                For i = 0 To intMaxCnt - 1
                    assign.IndexA(i) = rd(i + 2)
                Next
                readData = sr.ReadLine() ' Data Name
            Else
                Call gMsgOut(164, "")

                sr.Close()
                sr = Nothing
                GoTo Ende
            End If

            j = 0
            Do While sr.Peek() <> -1
                readData = sr.ReadLine()        ' Data

                If readData = "" Then
                    Continue Do
                End If
                readData = DeleteHanteiPart(GL_System.Project(PIdx), readData, Ver, selectResultAssign)

                s1 = AssignDataMake(assign, readData, Ver)
                sortRData.Add(s1)
                j = j + 1
                If j >= lgEorMax Then
                    Exit Do
                End If
            Loop
            sr.Close()
            sr = Nothing
            Finally
                If sr IsNot Nothing Then sr.Close()
            End Try
        Else
            OdIdx = 0
            GoTo Ende
        End If

        ' Only a successful read replaces the layout, unit and source path. Setting lgDispDataKind
        ' to the file name stops MakeMoniterData from reloading the temporary file over it.
        rRa = assign
        rUnit = unit
        lgDispDataKind = fnm


        ' A new file always opens on page 1, before resultDataDisp reads the page box.
        TextBoxPage.Text = "1"

        ''データ分

        ReDim aCnt(2)
        j1 = GetAssignListToIndex(assign, assign.DataA(0))
        j2 = GetAssignListToIndex(assign, assign.DataA(3))
        j3 = GetAssignListToIndex(assign, assign.DataA(2))
        ReDim GridDt(0 To sortRData.Count - 1)
        ReDim ms1(0 To sortRData.Count - 1)

        ' ソートオーダー
        aCnt(0) = 2
        ReDim ms2(0 To sortRData.Count - 1)


        aCnt(1) = 1
        ReDim ms3(0 To sortRData.Count - 1)

        aCnt(2) = 1
        For i = 0 To sortRData.Count - 1
            GridDt(i) = CType(sortRData(i), String)

            strData = GridDt(i)
            ddArray = strData.Split(","c)
            ms1(i) = ddArray(j1).Replace("""", "")
            ms2(i) = ddArray(j2).Replace("""", "")
            ms3(i) = ddArray(j3).Replace("""", "")
        Next

        ' Od receives the sorted order of the rows; page 1 is drawn only when the sort succeeded.
        Od = Sort3D(ms1, 0, ms2, 2, ms3, 0, aCnt, True)

        If Od Is Nothing Then
            OdIdx = 0
        Else
            SheetAssign = assign
            resultDataDisp(assign)
        End If

        fileReadResultData = (OdIdx <> 0)
Ende:
    End Function

#Region "ファイル出力"
    ''' <summary>
    ''' ファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonFW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFW.Click
        ' Exports only when at least one grid row holds a raw record line; otherwise message 38 is
        ' shown.
        If sheetResultDataCheck() >= 0 Then
            Dim fnm As String
            ' The save dialog starts in the folder of the last result file, with a trailing
            ' backslash added before the pattern is appended.
            Dim defaultFnm As String = System.IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_MONITORRESULT)
            If Microsoft.VisualBasic.Right(defaultFnm, 1) <> "\" Then
                defaultFnm = defaultFnm & "\"
            End If
            fnm = defaultFnm & "*INIT*.*"

            ' The suggested name is the configured header followed by the current time stamp; only
            ' a confirmed choice (result 1) writes the file and records the path.
            If SaveFileNameSelect(Me, gCommonMsgData(10), fnm, GL_System.Project(PIdx).iniFile.MR_HEADER & Now.ToString("yyyy-MM-dd-HHmmss")) = 1 Then
                GL_System.Project(PIdx).iniFile.FILE_MONITORRESULT = fnm
                Call fileWriteResultData(fnm)
                GL_StartIni.FILE_MONITORRESULT = GL_System.Project(PIdx).iniFile.FILE_MONITORRESULT
            End If
        Else
            Call gMsgOut(38, "")
        End If

    End Sub
#End Region

#Region "ファイル書き込み"
    ''' <summary>
    ''' ファイル書き込み
    ''' </summary>
    ''' <param name="fnm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fileWriteResultData(ByVal fnm As String) As Boolean
        Dim sr As System.IO.StreamReader = Nothing
        Dim readData As String = ""
        Dim filesw As Boolean = True
        Dim writeSw As Boolean = True

        ' Only live data can be exported: the temporary file is copied as is, header included.
        ' When a saved file is being viewed, message 42 is shown and False is returned.
        If lgDispDataKind = gMakeEorTempFileNm(PIdx) Then
            Try
                sr = New System.IO.StreamReader(lgDispDataKind, System.Text.Encoding.Default)
                readData = sr.ReadToEnd()
            Catch ex As Exception
                filesw = False
            End Try

            ' The reader is closed even when opening failed; the empty Catch absorbs the error for
            ' a reader that was never created.
            Try
                sr.Close()
            Catch ex As Exception
            End Try

            If filesw = False Then
                Call gMsgOut(36, "")            '終了メッセージ
                Return False
            End If

            Dim sw As System.IO.StreamWriter

            Try
                ' The target is overwritten (append False) with the same default encoding used by
                ' the readers.
                sw = New System.IO.StreamWriter(fnm, False, System.Text.Encoding.Default)
            Catch ex As Exception
                Call gMsgOut(36, "")            '終了メッセージ
                Return False
            End Try

            'データ書き込み
            sw.Write(readData)

            sw.Close()
        Else
            'データ無し
            Call gMsgOut(42, "")        ' メッセージ出力

            writeSw = False
        End If

        Return writeSw

    End Function
#End Region

#Region "締付結果データチェック　: 締付結果データチェック"
    ''' <summary>
    ''' 締付結果データチェック 　: 締付結果データチェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Function sheetResultDataCheck() As Integer
        Dim i As Integer
        Dim retIndex As Integer = -1

        With FpSpread_SheetResult
            ' Returns 0 as soon as any row's hidden last column holds text, otherwise -1.
            For i = 0 To .RowCount - 1
                If .Cells(i, .ColumnCount - 1).Text <> "" Then
                    retIndex = 0
                    Exit For
                End If
            Next
        End With

        Return (retIndex)

    End Function
#End Region



#Region "モニタ開始処理"
    ''' <summary>
    ''' モニタ開始処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCtlRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCtlRead.Click
        Dim ReDspP As Integer
        Dim ReDspI As Integer

        ' The layout is reset for live data; later code compares it against values set only by
        ' file reads.
        selectResultAssign = enSelectResultAssign.None

        ' Buttons go into monitor state first, and Stop stays disabled until the port has opened,
        ' so it cannot act on half-built objects.
        Call autoSetDisp(True)

        ButtonStop.Enabled = False
        ' フォームを更新
        System.Windows.Forms.Application.DoEvents()

        ' If the port cannot open, the else branch restores the idle button state and nothing else
        ' changes.
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
            ButtonStop.Enabled = True
            ' フォームを更新
            System.Windows.Forms.Application.DoEvents()

            ' The result-area mode argument is 1 only when the model allows inspection torque and
            ' the controller passes the isLiteMoreVer14 check; otherwise it is 0.
            hnrResult = New mbResultArea(GL_System.Project(PIdx).Spindle(0).pMbHnr, If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, "")), 1, 0), 1)
            hnrTrqC = New mbTrqCurve(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            hnrTrqC.AbortReq = False

            ' Fresh monitoring always starts at spindle 0 with no abort pending.
            abortFlag = False
            monitorCurSIdx = 0
            timerCall = -1
            timerFlag = True
            autoSetDisp(timerFlag)

            TimerMoni.Interval = GL_StartIni.MR_RECVTIME

            ' With monitorSw 1, the bit-1 branch below resets the grid to the spindle's current
            ' layout and deletes the old temporary file, so the next record starts a new file with
            ' a new header.
            monitorSw = 1
            If (monitorSw And 1) = 1 Then
                Dim FSpread As FarPoint.Win.Spread.SheetView

                FSpread = Me.FpSpread_SheetResult

                FpSpreadResult.SuspendLayout()
                '項目リスト
                rRa = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign2
                rUnit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
                assignListMake(rRa)
                With FSpread
                    ' Each cell is cleared through the sheet rather than the data model, which
                    ' also resets its background to white.
                    For ReDspP = 0 To .RowCount - 1
                        For ReDspI = 0 To .ColumnCount - 1
                            .Cells(ReDspP, ReDspI).Text = ""
                            .Cells(ReDspP, ReDspI).BackColor = System.Drawing.Color.White
                        Next
                    Next

                End With
                ' The page box is reset so newResultData, which updates the grid only while page 1
                ' is shown, draws incoming records.
                TextBoxPage.Text = "1"

                ' EORテンポラリー削除
                Call gDeleteEorTempFileNm(PIdx)

                Call FpSpreadResult.ResumeLayout(True)

                FSpread = Nothing

            End If

            ' In threaded mode the timer ticks every 10 ms and the real period is counted in
            ' ticks. With MR_RECVTIME 500 the threshold is 500 / 10 = 50 ticks. ThreadCount starts
            ' at 500, so the first poll fires on the first tick and later polls about every 500
            ' ms.
            If GL_ThreadSw = 1 Then
                ThreadInterval = GL_StartIni.MR_RECVTIME
                ThreadCount = GL_StartIni.MR_RECVTIME

                TimerMoni.Interval = 10

                ThreadReq = 0
                ThreadTimerMode = 0

                ' Only spindles 0 to 9 have their repeat flags cleared.
                For ReDspP = 0 To 9
                    rejectF(ReDspP) = False
                Next

            End If

            ' blnMoniFlag is set only after the temporary file is gone, so paging afterwards
            ' treats GridDt(0) as the header line.
            TimerMoni.Enabled = True
            blnMoniFlag = True

        Else
            ' The port did not open, so buttons return to idle and no timer starts.
            Call autoSetDisp(False)
        End If

    End Sub
#End Region

#Region "モニタ停止処理"
    ''' <summary>
    ''' モニタ停止処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' パネル付きチェックされていれば
        If IsNothing(hnrTrqC) Then
        Else
            ' abortFlag is raised only when a trace object exists. The worker then exits its retry
            ' loop, and the tick shuts down once any pending request has finished.
            abortFlag = True
            ButtonStop.Enabled = False
        End If

        ' Clearing timerFlag alone does not stop the timer; the next tick with ThreadTimerMode 0
        ' closes the port and releases hnrTrqC.
        timerFlag = False
        LabelMoniCol.StopBlink()
    End Sub
#End Region

#Region "トルク波形監視タイマー"
    ''' <summary>
    ''' トルク波形監視タイマー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TimerMoni_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMoni.Tick
        ' 履歴保存方式選択? 
        If GL_ThreadSw <> 0 Then
            ' The timer is disabled during the tick so a slow pass cannot run again, and it is
            ' re-enabled at the end only while work remains.
            TimerMoni.Enabled = False
            Select Case ThreadTimerMode
                Case 0
                    ' Counts ticks until the polling period has elapsed; nothing is requested
                    ' while monitoring is off.
                    If timerFlag Then
                        ThreadCount = ThreadCount + 1

                        If ThreadCount >= (ThreadInterval / 10) Then

                            ' A spindle that passes the ID filter gets a request sent to the
                            ' worker. A rejected spindle has its repeat flag cleared and the
                            ' cursor moves on, so rejected spindles cost one period each.
                            If dataJyokenCheck(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS) Then
                                If (monitorSw And 1) = 1 Then
                                    ThreadReq = 1
                                    ThreadTimerMode = 1
                                Else
                                    ThreadReq = 2
                                    ThreadTimerMode = 2
                                End If
                            Else
                                rejectF(monitorCurSIdx) = False

                                If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                                    monitorCurSIdx = 0
                                Else
                                    monitorCurSIdx = monitorCurSIdx + 1
                                End If
                                ThreadTimerMode = 0
                            End If

                            ThreadCount = 0
                        End If
                    End If

                ' In mode 1 the tick does nothing until ThreadReq holds a worker result; a value
                ' still equal to 1 means the poll is in progress.
                Case 1
                    ' Code -11 means the poll timed out or was aborted. A port error is reported
                    ' and monitoring stops only when the user did not abort; the cursor stays on
                    ' the same spindle.
                    If ThreadReq = -11 Then
                        rejectF(monitorCurSIdx) = False

                        If Not abortFlag Then
                            Call PortError(0, GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                            timerFlag = False
                        End If

                        ThreadTimerMode = 0
                    ElseIf ThreadReq = 10 Then
                        ' Code 10 means the controller had no new result, so the cursor just moves
                        ' to the next spindle.
                        rejectF(monitorCurSIdx) = False

                        If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                            monitorCurSIdx = 0
                        Else
                            monitorCurSIdx = monitorCurSIdx + 1
                        End If
                        ThreadTimerMode = 0
                    ElseIf ThreadReq = 11 Then
                        Dim pRdata As String

                        ' Code 11 builds a record from the latest trace info through TrcInfoToEOR
                        ' and AssignDataFormatMakeHistory, in the rRa layout, and hands it to
                        ' newResultData for filtering, display and saving.
                        rejectF(monitorCurSIdx) = False

                        Dim trcInfo As Hnr2K.mbTrqCurve.TrcInfoEntity = hnrTrqC.GetTrcInfo

                        pRdata = TrcInfoToEOR(GL_System.Project(PIdx), monitorCurSIdx, rRa, trcInfo, 0)
                        pRdata = AssignDataFormatMakeHistory(rRa, pRdata, GL_System.Project(PIdx).Spindle(monitorCurSIdx))
                        Call newResultData(rRa, pRdata)

                        If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                            monitorCurSIdx = 0
                        Else
                            monitorCurSIdx = monitorCurSIdx + 1
                        End If
                        ThreadTimerMode = 0
                    ElseIf ThreadReq = 12 Then
                        ' Code 12 stores the record only the first time for this spindle; the flag
                        ' stays set until a different outcome for the spindle clears it.
                        If Not rejectF(monitorCurSIdx) Then
                            Dim pRdata As String

                            Dim trcInfo As Hnr2K.mbTrqCurve.TrcInfoEntity = hnrTrqC.GetTrcInfo

                            pRdata = TrcInfoToEOR(GL_System.Project(PIdx), monitorCurSIdx, rRa, trcInfo, 0)
                            pRdata = AssignDataFormatMakeHistory(rRa, pRdata, GL_System.Project(PIdx).Spindle(monitorCurSIdx))
                            Call newResultData(rRa, pRdata)
                            rejectF(monitorCurSIdx) = True
                        End If

                        If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                            monitorCurSIdx = 0
                        Else
                            monitorCurSIdx = monitorCurSIdx + 1
                        End If
                        ThreadTimerMode = 0
                    End If
            End Select
            ' The timer stays alive while monitoring is requested or a worker result is still
            ' pending, so pressing Stop during a poll lets that poll finish first.
            If (timerFlag Or (ThreadTimerMode <> 0)) Then

                TimerMoni.Enabled = True

                LabelMoni.Text = gCommonMsgData(5)         ' モニタ中...

                ' The auto-save label appears when bit 1 is set with MR_AUTOSET 1, or when bit 2
                ' is set with DC_AUTOSET 1.
                If ((monitorSw And 1) = 1 AndAlso (GL_System.Project(PIdx).iniFile.MR_AUTOSET = 1)) Then
                    LabelSave.Text = gCommonMsgData(14)        ' 自動保存中
                End If

                If ((monitorSw And 2) = 2 AndAlso (GL_System.Project(PIdx).iniFile.DC_AUTOSET = 1)) Then
                    LabelSave.Text = gCommonMsgData(14)
                End If

                LabelMoniCol.BackColor = System.Drawing.Color.PaleGreen
            Else
                ' Shutdown path: the handshake is cleared, the port is closed and the trace object
                ' released, so a later Stop click skips the abort branch.
                ThreadReq = 0
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                hnrTrqC = Nothing

                ButtonStop.Enabled = True
                Call autoSetDisp(timerFlag)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Worker loop that serves one ThreadReq value at a time and then sleeps 30 ms. It changes
    ''' ThreadReq only from a request value to a result value, which the tick then consumes.
    ''' </summary>
    Private Sub ThreadProc()
        Dim startTime As Integer
        Dim currentTime As Integer
        Dim resultSw As Integer

        Do While (True)
            Select Case ThreadReq
                Case 1
                    ' Each request gets a 30-second budget, including reconnect attempts.
                    startTime = Environment.TickCount

                    Do While (True)
                        currentTime = Environment.TickCount

                        ' The difference is masked to 32 bits so the TickCount wrap does not break
                        ' the timeout. With start 2147483000 and current -2147483000 after the
                        ' wrap, the raw difference -4294966000 masks to 1296 ms.
                        If ((CLng(currentTime) - startTime) And &HFFFFFFFFL) > 30000 Then
                            Exit Do
                        End If

                        ' A poll is attempted only while spindle 0 reports its port open;
                        ' otherwise resultSw is -1 and the reconnect path runs.
                        If GL_System.Project(PIdx).Spindle(0).OpenFlag = True Then
                            LabelMoniCol.PauseBlink()

                            ' The controller call is bracketed by CheckPortBusy and
                            ' ReleasePortBusy, with blinking paused around the busy wait so the
                            ' indicator shows only the actual poll.
                            Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, "frmResultMonitor_1")
                            ' ポートビジー

                            LabelMoniCol.StartBlink()

                            ' Cordless controllers call MonitorTrcInfo with its third argument
                            ' True; all other controller types pass False.
                            If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
                                resultSw = hnrTrqC.MonitorTrcInfo(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, False, True) ' Handy2000CordLess

                            Else
                                resultSw = hnrTrqC.MonitorTrcInfo(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, False, False)
                            End If

                            ' ポート開放
                            Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)

                            LabelMoniCol.PauseBlink()
                        Else
                            resultSw = -1
                        End If

                        ' A non-negative result, without an abort, ends the request: 0 becomes 10,
                        ' 2 becomes 12 and any other value becomes 11.
                        If Not (resultSw < 0) And Not abortFlag Then
                            If resultSw = 0 Then
                                ThreadReq = 10
                            ElseIf resultSw = 2 Then
                                ThreadReq = 12
                            Else
                                ThreadReq = 11
                            End If
                            Exit Do
                        End If

                        ' On failure, the port is closed, the worker waits 100 ms, reopens it and
                        ' recreates both controller objects before retrying within the same
                        ' 30-second budget.
                        If (Not abortFlag) Then
                            Call ProjectPortClose(GL_System.Project(PIdx), 0, False)
                            Call Threading.Thread.Sleep(100)
                            Call ProjectPortOpen(GL_System.Project(PIdx), 0, False, False, False)

                            If GL_System.Project(PIdx).Spindle(0).OpenFlag = True Then
                                hnrResult = New mbResultArea(GL_System.Project(PIdx).Spindle(0).pMbHnr, If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, "")), 1, 0), 1)
                                hnrTrqC = New mbTrqCurve(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                            End If
                        Else
                            ' After an abort the loop exits with ThreadReq still at 1, which the
                            ' check below turns into -11.
                            LabelMoniCol.StopBlink()
                            Exit Do
                        End If
                    Loop
                    ' A request still unanswered after a timeout or abort becomes -11, so the tick
                    ' always receives a result code.
                    If ThreadReq = 1 Then
                        ThreadReq = -11
                    End If

                Case 2
                    ' Request 2 follows the same timeout and reconnect rules, but reads
                    ' torque/angle data through MonitorTrqAngData.
                    startTime = Environment.TickCount

                    Do While (True)
                        currentTime = Environment.TickCount

                        If ((CLng(currentTime) - startTime) And &HFFFFFFFFL) <= 30000 Then
                            If GL_System.Project(PIdx).Spindle(0).OpenFlag = True Then
                                LabelMoniCol.PauseBlink()

                                Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, "frmResultMonitor_2")
                                ' ポートビジー

                                LabelMoniCol.StartBlink()

                                resultSw = hnrTrqC.MonitorTrqAngData(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)

                                ' ポート開放
                                Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)

                                LabelMoniCol.PauseBlink()
                            Else
                                resultSw = -1
                            End If

                            If Not (resultSw < 0) And Not abortFlag Then
                                resultArr = hnrTrqC.GetTrqAngDataArray
                                ' Returns 21 when the data array has entries and 20 when it is
                                ' empty or Nothing.
                                If (Not resultArr Is Nothing) AndAlso (resultArr.Count() > 0) Then
                                    ThreadReq = 21
                                Else
                                    ThreadReq = 20
                                End If
                                LabelMoniCol.StopBlink()

                                Exit Do
                            End If

                            If (Not abortFlag) Then
                                Call ProjectPortClose(GL_System.Project(PIdx), 0, False)
                                Call Threading.Thread.Sleep(100)
                                Call ProjectPortOpen(GL_System.Project(PIdx), 0, False, False, False)

                                If GL_System.Project(PIdx).Spindle(0).OpenFlag = True Then
                                    hnrResult = New mbResultArea(GL_System.Project(PIdx).Spindle(0).pMbHnr, If((_ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, "")), 1, 0), 1)
                                    hnrTrqC = New mbTrqCurve(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                                End If
                            Else
                                LabelMoniCol.StopBlink()
                                Exit Do
                            End If
                        Else
                            LabelMoniCol.StopBlink()
                            Exit Do
                        End If

                    Loop
                    ' An unanswered request 2 becomes -21.
                    If ThreadReq = 2 Then
                        ThreadReq = -21
                    End If

            End Select

            Call Threading.Thread.Sleep(30)
            Application.DoEvents()

        Loop

    End Sub

    ''' <summary>
    ''' Second worker loop that checks ThreadReq2 every 10 ms and runs the folder cleanup once for
    ''' each request.
    ''' </summary>
    Private Sub ThreadProc2()
        Do While (True)
            If ThreadReq2 = 1 Then    ' 締付結果履歴
                Dim folder As String
                folder = GL_System.Project(PIdx).iniFile.DC_FOLDER
                ' The folder is normalized to end in exactly one backslash: "C:\Data" becomes
                ' "C:\Data\", GetDirectoryName gives "C:\Data", and the backslash is added back.
                If Microsoft.VisualBasic.Right(folder, 1) <> "\" Then
                    folder = folder & "\"
                End If
                folder = System.IO.Path.GetDirectoryName(folder)
                If Microsoft.VisualBasic.Right(folder, 1) <> "\" Then
                    folder = folder & "\"
                End If

                ' The keep count comes from DC_COUNT through Val, so non-numeric text counts as 0;
                ' DC_HEADER is passed as the file-name prefix.
                Call FolderFileDelete(folder, Val(GL_System.Project(PIdx).iniFile.DC_COUNT), GL_System.Project(PIdx).iniFile.DC_HEADER)

                ThreadReq2 = 0
            End If

            Call Threading.Thread.Sleep(10)
            Application.DoEvents()
        Loop

    End Sub


#End Region

#Region "履歴No分の結果データをsheetに表示"
    ''' <summary>
    ''' 履歴No分の結果データをsheetに表示
    ''' </summary>
    ''' <param name="newData"></param>
    ''' <remarks></remarks>
    Private Sub newResultData(ByVal assign As STR_RESULTASSIGN, ByVal newData As String)
        ' This local hd array hides the field of the same name for the length of this method.
        Dim hd() As Integer
        Dim indexNo As Integer
        Dim resultNo As Integer
        Dim i As Integer
        Dim strArray() As String
        Dim dispDataSW As Boolean
        Dim intMaxCnt As Integer
        Dim pResultData As String

        Dim judgeNo As Integer, jobNo As Integer, idNo As Integer
        Dim hanteiStr As String
        Dim judgeHanteiNo As UInt32
        Dim SheetDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim SheetStyleModelNew As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim sBColor() As System.Drawing.Color
        Dim SheetDataModelNew As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim hanteiNo As UInt32
        Dim hanteiNo2 As UInt32
        Dim hanteiNo3 As UInt32

        ' The column map is sized by the full DataA length, whatever the layout.
        intMaxCnt = assign.DataA.Length


        ReDim hd(0 To intMaxCnt - 1)

        ' 記録条件チェック
        If dataJyokenCheck2(assign, newData, rUnit, 0) Then
            ' The column map is built only for records that pass the selector filters; rejected
            ' records skip straight to the page-count refresh.
            GetResultIndex(assign, hd)

            pResultData = newData
            strArray = pResultData.Split(","c)

            ' Judgement, job and ID positions come from DataA slots 4, 38 and 46, as in
            ' resultDataDisp.
            judgeNo = GetAssignListToIndex(assign, assign.DataA(4))       ' 判定番号
            jobNo = GetAssignListToIndex(assign, assign.DataA(38))      ' job番号
            idNo = GetAssignListToIndex(assign, assign.DataA(46))      ' ID番号

            ' 記録条件チェック
            dispDataSW = False
            ' The save switch is checked again here by judgement position: with MR_SAVE_SW
            ' non-zero, only records whose judgement text is "NG" go on to display and saving.
            If GL_System.Project(PIdx).iniFile.MR_SAVE_SW = 0 Then
                dispDataSW = True
            Else
                hanteiStr = ""

                GetHantei(strArray(judgeNo).Replace("""", ""), hanteiStr, judgeHanteiNo)

                If hanteiStr = "NG" Then
                    dispDataSW = True
                End If
            End If

            If dispDataSW = False Then
                Exit Sub
            End If

            ' From now on the source is the temporary file, so paging and export reread it instead
            ' of an earlier file.
            lgDispDataKind = gMakeEorTempFileNm(PIdx)

            ' The grid is updated in place only while page 1 is shown; on other pages the record
            ' goes to the files and appears when the user pages back.
            If Val(TextBoxPage.Text) = 1 Then
                Dim str As String
                Dim sDt() As String

                str = AssignDataJudgeMake(GL_System.Project(PIdx), assign, pResultData, selectResultAssign, 0, 0)
                sDt = str.Split(","c)

                ReDim sBColor(0 To sDt.GetLength(0))
                For i = 0 To sDt.GetLength(0) - 1
                    If sDt(i) = "" Then
                        sBColor(i) = gGridColor(0)
                    ElseIf sDt(i) = " " Then
                        sBColor(i) = gGridColor(1)
                    ElseIf sDt(i) = "O" Then
                        sBColor(i) = gGridColor(2)
                    ElseIf sDt(i) = "H" Then
                        sBColor(i) = gGridColor(5)
                    ElseIf sDt(i) = "L" Then
                        sBColor(i) = gGridColor(4)
                    ElseIf sDt(i) = "N" Then
                        sBColor(i) = gGridColor(3)
                    ElseIf sDt(i) = "1" Then
                        sBColor(i) = gGridColor(6)
                    ElseIf sDt(i) = "n" Then
                        sBColor(i) = gGridColor(7)
                    ElseIf sDt(i) = "E" Then
                        sBColor(i) = gGridColor(9)
                    ElseIf sDt(i) = "P" Then
                        sBColor(i) = gGridColor(10)
                    Else
                        sBColor(i) = System.Drawing.Color.LightGray
                    End If
                Next


                With FpSpread_SheetResult
                    SheetDataModel = .Models.Data
                    SheetStyleModelNew = .Models.Style
                    FpSpreadResult.SuspendLayout()
                    ' The style and data models are copied down one row (rows 0 to RowCount - 2
                    ' move to 1 to RowCount - 1), freeing row 0 for the new record; the previous
                    ' last row drops off the page.
                    SheetStyleModelNew.Copy(0, 0, 1, 0, .RowCount - 1, .ColumnCount)
                    SheetDataModel.Copy(0, 0, 1, 0, .RowCount - 1, .ColumnCount)
                    Call FpSpreadResult.ResumeLayout(True)

                End With
                With FpSpread_SheetResult
                    SheetDataModelNew = .Models.Data
                    ' Fields are routed the same way as in resultDataDisp, but always into row 0.
                    For i = 2 To UBound(strArray)
                        ' 入力時チェック情報は動作処理に追加なのでここではチェックしない　2011.04.18(Mon)
                        resultNo = GetResultSignalNo(assign, i - 2)         '結果 No
                        indexNo = GetResultDispIndex(assign.DataA(resultNo), hd)             ' 項目番号Index
                        If i = judgeNo Then
                            Dim gNo As String

                            gNo = ""

                            GetHantei(strArray(i).Replace("""", ""), gNo, hanteiNo)
                            SheetDataModelNew.SetValue(0, indexNo, gNo)
                            If gNo = "NG" Then
                                sBColor(i - 2) = gGridColor(8)
                            End If
                        ElseIf i = jobNo Then
                            Dim gNo As String

                            gNo = ""


                            GetHantei2(strArray(i).Replace("""", ""), gNo, hanteiNo2)
                            SheetDataModelNew.SetValue(0, indexNo, gNo)
                            If gNo = "NG" Then
                                sBColor(i - 2) = gGridColor(8)
                            End If
                        ElseIf i = idNo Then
                            Dim gNo As String

                            gNo = ""


                            GetHantei3(strArray(i).Replace("""", ""), gNo, hanteiNo3)
                            SheetDataModelNew.SetValue(0, indexNo, gNo)
                            If hanteiNo3 <> 0 Then
                                sBColor(i - 2) = gGridColor(8)
                            End If
                        Else

                            SheetDataModelNew.SetValue(0, indexNo, strArray(i).Replace("""", ""))
                        End If

                        .Cells(0, indexNo).BackColor = sBColor(i - 2)
                    Next
                    ' The raw line in the hidden last column marks row 0 as holding data.
                    SheetDataModelNew.SetValue(0, .ColumnCount - 1, newData)
                End With
            End If
            ' データをファイルに書き込み
            Call MakeResultDataWrite(assign, newData)

            ' 自動保存なら、
            If GL_System.Project(PIdx).iniFile.MR_AUTOSET = 1 Then
                ' The daily file is written only with auto-save on, after the temporary file has
                ' already been updated.
                Call newResultDataWrite(assign, newData)
            End If
        End If

        ' The total page count is refreshed even for filtered records; DispMaxPage rereads the
        ' temporary file to count entries.
        Call DispMaxPage(assign)

    End Sub
#End Region

#Region "新しく得た履歴１回分の結果をファイルに書き込む"
    ''' <summary>
    ''' 新しく得た履歴１回分の結果をファイルに書き込む
    ''' </summary>
    ''' <param name="newData">書き込みデータ</param>
    ''' <remarks></remarks>
    Private Sub newResultDataWrite(ByVal assign As STR_RESULTASSIGN, ByVal newData As String)
        ' Appends one record to the daily file. The save filter is applied again here, so it can
        ' also be called on its own.
        Dim dataArray() As String
        Dim i As Integer, j As Integer, k As Integer
        Dim intMaxCnt As Integer

        Dim strData As String

        Dim sw As System.IO.StreamWriter
        Dim s1 As String
        Dim s2 As String
        Dim filesw As Boolean
        Dim wfnm As String
        Dim hanteiStr As String
        Dim hanteiNo As UInt32

        ' 条件チェック
        strData = newData

        dataArray = strData.Split(","c)

        intMaxCnt = assign.DataA.Length

        ' Quotes are removed so the judgement and date fields parse.
        For i = 0 To UBound(dataArray)
            dataArray(i) = dataArray(i).Replace("""", "")
        Next

        filesw = False

        j = 4       ' 判定番号

        ' MR_SAVE_SW 0 saves everything. Otherwise a record is saved only when judgement slot 4 is
        ' set and its GetHantei text is "NG"; with slot 4 unset nothing is saved.
        If GL_System.Project(PIdx).iniFile.MR_SAVE_SW = 0 Then
            filesw = True
        Else
            If assign.DataA(j) Then
                k = GetAssignListToIndex(assign, assign.DataA(j))        ' スピンドル Index

                ' TOLERENCE
                hanteiStr = ""

                GetHantei(dataArray(k).Replace("""", ""), hanteiStr, hanteiNo)

                '判定NG
                If hanteiStr = "NG" Then
                    filesw = True
                End If
            End If
        End If
        If filesw = False Then
            'ここは保存しないよう
            Exit Sub
        End If

        ' The date field (DataA slot 3) must convert to a DateTime. Its day selects the file,
        ' named <folder>\<MR_HEADER>yyyy-MM-dd.csv, so records from different days go to different
        ' files.
        k = GetAssignListToIndex(assign, assign.DataA(3))         ' 日時 Index
        Dim jikai As Date
        jikai = CType(dataArray(k), DateTime)
        s1 = ""
        s2 = ""
        Dim tocLine As String = ""

        wfnm = GL_System.Project(PIdx).iniFile.MR_FOLDER
        If Microsoft.VisualBasic.Right(wfnm, 1) <> "\" Then
            wfnm = wfnm & "\"
        End If

        ' The folder is given exactly one trailing backslash, in the same way as in ThreadProc2.
        wfnm = System.IO.Path.GetDirectoryName(wfnm)
        If Microsoft.VisualBasic.Right(wfnm, 1) <> "\" Then
            wfnm = wfnm & "\"
        End If

        wfnm = wfnm & GL_System.Project(PIdx).iniFile.MR_HEADER & jikai.ToString("yyyy-MM-dd") & ".csv"

        ' An existing daily file is opened for appending without a header; a new one gets the six
        ' header lines first.
        If System.IO.File.Exists(wfnm) Then
            filesw = True
        Else
            filesw = False
        End If

        Try
            ' A file that cannot be opened shows message 36 and drops the record.
            sw = New System.IO.StreamWriter(wfnm, filesw, System.Text.Encoding.Default)
        Catch ex As Exception
            Call gMsgOut(36, "")        ' 終了メッセージ
            Exit Sub
        End Try

        If filesw = False Then
            ' ファイルバージョン保存
            sw.Write("EH2_FasMonitor_" & vbCrLf)
            ' The version line has two digits per part, for example 2, 1, 5 gives "02.01.05"; this
            ' is the form whose first five characters fileReadResultData parses.
            sw.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) & vbCrLf)
            ' ファイルバージョン保存

            sw.Write(String.Format("{0}", rUnit) & vbCrLf)

            ' Item numbers are joined with commas and prefixed with ",," so positions 0 and 1 line
            ' up with the Pointer and Flag columns.
            For i = 0 To intMaxCnt - 1
                If i = 0 Then
                    s1 = ""
                Else
                    s1 = s1 & ","
                End If

                s1 = s1 & assign.DataA(i).ToString
            Next
            s1 = ",," & s1
            sw.Write(s1 & vbCrLf)

            For i = 0 To intMaxCnt - 1
                If i = 0 Then
                    s2 = ""
                Else
                    s2 = s2 & ","
                End If

                s2 = s2 & assign.IndexA(i).ToString
            Next
            s2 = ",," & s2
            sw.Write(s2 & vbCrLf)

            ' TOLERENCE 最終行
            tocLine = ""
            ' The column-name line maps each item number n to GL_ResultAssign(n - 1).Assign, and
            ' any non-positive number gives an empty name. For ",,5,0,12" the names are those of
            ' entries 4, blank and 11.
            Dim sArray() As String = s1.Split(","c)
            For i = 2 To sArray.GetLength(0) - 1
                Dim p As Integer = Val(sArray(i)) - 1
                If (p >= 0) And (p <= intMaxCnt) Then
                    tocLine = tocLine & GL_ResultAssign(p).Assign & ","
                Else
                    tocLine = tocLine & ","
                End If
            Next
            If tocLine <> "" Then
                ' The trailing comma is removed and "Pointer,Flag" is put in front, after which
                ' AddHanteiHeader adds its judgement columns.
                tocLine = "Pointer,Flag" & "," & tocLine.Substring(0, tocLine.Length - 1)
                tocLine = AddHanteiHeader(GL_System.Project(PIdx), tocLine, assign, selectResultAssign)
            End If
            sw.Write(tocLine & vbCrLf)
        End If

        ' The data line is built from the full record in the same way as the header, so both have
        ' the same column count.
        s1 = AssignDataMakeToAll(assign, newData)
        s1 = AddHanteiPart(GL_System.Project(PIdx), assign, s1, selectResultAssign)
        Call sw.Write(s1 & vbCrLf)

        sw.Close()
    End Sub
#End Region

#Region "新しく得た履歴１回分の結果をファイルに書き込む"
    ''' <summary>
    ''' 新しく得た履歴１回分の結果をファイルに書き込む
    ''' </summary>
    ''' <param name="newData">書き込みデータ</param>
    ''' <remarks></remarks>
    Private Sub MakeResultDataWrite(ByVal assign As STR_RESULTASSIGN, ByVal newData As String)
        ' Keeps the temporary result file newest-first: it rewrites the whole file as the header,
        ' then the new record, then up to lgEorMax - 1 older records. Paging and export read this
        ' file.
        Dim dataArray() As String
        Dim i As Integer, j As Integer, k As Integer
        Dim intMaxCnt As Integer

        Dim strData As String

        Dim sw As System.IO.StreamWriter
        Dim s1 As String
        Dim s2 As String
        Dim filesw As Boolean
        Dim wfnm As String
        Dim hanteiStr As String
        Dim hanteiNo As UInt32

        ' 条件チェック
        strData = newData

        dataArray = strData.Split(","c)

        intMaxCnt = assign.DataA.Length

        For i = 0 To UBound(dataArray)
            dataArray(i) = dataArray(i).Replace("""", "")
        Next

        filesw = False

        j = 4       ' 判定番号

        ' This uses the same save filter as newResultDataWrite, so with MR_SAVE_SW non-zero only
        ' "NG" records reach the temporary file.
        If GL_System.Project(PIdx).iniFile.MR_SAVE_SW = 0 Then
            filesw = True
        Else
            If assign.DataA(j) Then
                k = GetAssignListToIndex(assign, assign.DataA(j))        ' スピンドル Index
                ' TOLERENCE
                hanteiStr = ""

                GetHantei(dataArray(k).Replace("""", ""), hanteiStr, hanteiNo)

                '判定NG
                If hanteiStr = "NG" Then
                    filesw = True
                End If
            End If
        End If
        If filesw = False Then
            'ここは保存しないよう
            Exit Sub
        End If

        k = GetAssignListToIndex(assign, assign.DataA(3))         ' 日時 Index
        Dim jikai As Date
        jikai = CType(dataArray(k), DateTime)
        s1 = ""
        s2 = ""
        Dim s1sub As String = ""
        Dim pDataStr As String = ""
        Dim tocLine As String

        Dim sr As System.IO.StreamReader


        ' The file name is fixed per project, so each rewrite replaces the previous content.
        wfnm = gMakeEorTempFileNm(PIdx)
        If System.IO.File.Exists(wfnm) Then
            filesw = True

            sr = Nothing

            Try
                sr = New System.IO.StreamReader(wfnm, System.Text.Encoding.Default)

                ' The six header lines are kept as they are. The sixth is stored without its line
                ' break, which the empty s1 & vbCrLf written later restores.
                pDataStr = sr.ReadLine() & vbCrLf

                pDataStr = pDataStr & sr.ReadLine() & vbCrLf
                pDataStr = pDataStr & sr.ReadLine() & vbCrLf

                pDataStr = pDataStr & sr.ReadLine() & vbCrLf
                pDataStr = pDataStr & sr.ReadLine() & vbCrLf
                pDataStr = pDataStr & sr.ReadLine()

                s1sub = sr.ReadToEnd()
                ' 2016-10-17
                lgEorResultCnt = (s1sub.Length - s1sub.Replace(vbCrLf, "").Length) \ vbCrLf.Length

                ' At the cap, only the first lgEorMax - 1 lines are kept (654 when the cap is
                ' 655), cut just after the 654th line break, so adding the new record gives
                ' exactly 655.
                If lgEorResultCnt >= lgEorMax Then
                    Dim find As String = vbCrLf
                    Dim cnt As Integer = 0
                    Dim o As Integer = 0
                    Dim x As Integer
                    Do While True
                        x = s1sub.IndexOf(find, o)
                        If (x >= 0) Then
                            cnt = cnt + 1
                            o = x + find.Length
                            If cnt < lgEorMax - 1 Then
                                Continue Do
                            End If
                        End If
                        Exit Do
                    Loop
                    If cnt = lgEorMax - 1 Then
                        s1sub = s1sub.Substring(0, o)
                    End If
                    lgEorResultCnt = lgEorMax - 1
                End If

            Catch ex As Exception
                ' A read failure resets the count; the file is still rewritten below with whatever
                ' header text was read.
                lgEorResultCnt = 0
            End Try

            Try
                sr.Close()
            Catch ex As Exception
            End Try

        Else
            filesw = False
        End If

        ' The file is overwritten, not appended, because the new record must come before the older
        ' ones; a failure here drops the record without a message.
        Try
            sw = New System.IO.StreamWriter(wfnm, False, System.Text.Encoding.Default)
        Catch ex As Exception

            Exit Sub
        End Try

        ' A new file gets the same six header lines as the daily file, then the record, and the
        ' count becomes 1.
        If filesw = False Then

            ' ファイルバージョン保存

            sw.Write("EH2_FasMonitor_" & vbCrLf)
            sw.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) & vbCrLf)
            ' ファイルバージョン保存

            sw.Write(String.Format("{0}", rUnit) & vbCrLf)

            For i = 0 To intMaxCnt - 1
                If i = 0 Then
                    s1 = ""
                Else
                    s1 = s1 & ","
                End If

                s1 = s1 & assign.DataA(i).ToString
            Next
            s1 = ",," & s1
            sw.Write(s1 & vbCrLf)

            For i = 0 To intMaxCnt - 1
                If i = 0 Then
                    s2 = ""
                Else
                    s2 = s2 & ","
                End If

                s2 = s2 & assign.IndexA(i).ToString
            Next
            s2 = ",," & s2
            sw.Write(s2 & vbCrLf)

            ' TOLERENCE 最終行
            tocLine = ""
            Dim sArray() As String = s1.Split(","c)
            For i = 2 To sArray.GetLength(0) - 1
                Dim p As Integer = Val(sArray(i)) - 1
                If (p >= 0) And (p <= intMaxCnt) Then
                    tocLine = tocLine & GL_ResultAssign(p).Assign & ","
                Else
                    tocLine = tocLine & ","
                End If
            Next
            If tocLine <> "" Then
                tocLine = "Pointer,Flag" & "," & tocLine.Substring(0, tocLine.Length - 1)
                tocLine = AddHanteiHeader(GL_System.Project(PIdx), tocLine, assign, selectResultAssign)
            End If
            sw.Write(tocLine & vbCrLf)


            s1 = AssignDataMakeToAll(assign, newData)
            s1 = AddHanteiPart(GL_System.Project(PIdx), assign, s1, selectResultAssign)
            Call sw.Write(s1 & vbCrLf)

            lgEorResultCnt = 1

        Else

            sw.Write(pDataStr)
            ' s1 is still empty here, so this line only ends the sixth header line before the new
            ' record.
            sw.Write(s1 & vbCrLf)

            s1 = AssignDataMakeToAll(assign, newData)
            s1 = AddHanteiPart(GL_System.Project(PIdx), assign, s1, selectResultAssign)
            Call sw.Write(s1 & vbCrLf)

            ' The older records follow the new one, which keeps the newest record first;
            ' MakeMoniterData relies on this order when it uses the identity order.
            sw.Write(s1sub)

            lgEorResultCnt = lgEorResultCnt + 1
        End If

        sw.Close()
    End Sub
#End Region

#Region "印刷処理"
    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonPri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPri.Click
        Dim PrintDoc As New System.Drawing.Printing.PrintDocument
        Dim assign As STR_RESULTASSIGN

        ' Printing continues only when a new PrintDocument reports that it targets the default
        ' printer; otherwise message 48 is shown.
        If Not PrintDoc.PrinterSettings.IsDefaultPrinter Then
            ' デフォルトプリンタは定義されていない(Virtual PDFなどがインストールされていない)
            Call gMsgOut(48, "")
            Exit Sub
        End If

        ' The displayed layout is used; if none has been set (DataA is Nothing), the live layout
        ' rRa is used instead.
        assign = SheetAssign
        If assign.DataA Is Nothing Then
            assign = rRa
        End If

        ' The current source file is reread into the print arrays; a failure shows message 32 and
        ' nothing is printed.
        If fileReadResultData2(lgDispDataKind, assign) = False Then
            Call gMsgOut(32, "")
            Exit Sub
        End If

        Call MoniterDataPrint(assign)

    End Sub
#End Region

    Private Sub MoniterDataPrint(ByVal assign As STR_RESULTASSIGN)
        Dim dispDataGridCell() As Integer
        Dim indexNo As Integer
        Dim resultNo As Integer
        Dim i As Integer, k As Integer
        Dim intMaxCnt As Integer
        Dim judgeNo As Integer, jobNo As Integer, idNo As Integer
        Dim x() As Integer, z() As Integer
        Dim fCh As Integer
        Dim rowCnt As Integer
        Dim ret As Boolean
        Dim hmode() As Integer
        Dim hStr() As String
        Dim pStr() As String
        Dim jStr() As String
        Dim pgk As Integer
        Dim str As String
        Dim bDd As Integer
        Dim trkd As Integer
        Dim pData(,) As String
        Dim hnt, hnt2, hnt3 As String

        '出力
        intMaxCnt = assign.DataA.Length

        ' The same item-to-column map as the display is used, so each printed value lands in the
        ' column index the grid would use.
        ReDim dispDataGridCell(0 To intMaxCnt - 1)
        GetResultIndex(assign, dispDataGridCell)

        ReDim z(0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1)
        ReDim x(0 To UctJobChSelector.GetRowCount(UctIdSelector.DisplayedSheetKind) - 1)

        ' hmode comes from the project's default indexer with the current layout; its length
        ' bounds the field walk below.
        hmode = GL_System.Project(PIdx)(selectResultAssign)

        judgeNo = GetAssignListToIndex(assign, assign.DataA(4))       ' 判定番号
        jobNo = GetAssignListToIndex(assign, assign.DataA(38))      ' job番号
        idNo = GetAssignListToIndex(assign, assign.DataA(46))      ' ID番号

        ' フォームが表示されていれば
        If FpSpread_SheetResult.RowCount <> 0 And FpSpread_SheetResult.Cells(0, 0).Text <> "" Then
            '選択領域
            If RadioButtonResultALL.Checked = True Then
                ' fCh passes the ALL/NG choice to the print routine, 1 for all results and 0 for
                ' NG only.
                fCh = 1
            Else
                fCh = 0          ' 1:ok 0:ng
            End If

            ' z and x become 0/1 flags for each ID row and each row of the JOB/CH selector, so the
            ' print routine can repeat the on-screen filters.
            ReDim z(0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1)
            For k = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1
                If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, k) Then
                    z(k) = 1
                Else
                    z(k) = 0
                End If
            Next

            If RadioButtonJOB.Checked Then
                bDd = 1
            Else
                bDd = 0
            End If

            ReDim x(0 To UctJobChSelector.GetRowCount(UctIdSelector.DisplayedSheetKind) - 1)
            For k = 0 To UctJobChSelector.GetRowCount(UctIdSelector.DisplayedSheetKind) - 1
                If UctJobChSelector.GetSelection(UctIdSelector.DisplayedSheetKind, k) Then
                    x(k) = 1
                Else
                    x(k) = 0
                End If
            Next

            trkd = 0

            ' Rows are counted in sorted order until the first null entry, giving trkd printable
            ' rows.
            For i = 0 To PGridDt.GetLength(0) - 1
                If PGridDt(POd(i)) Is vbNullString Then
                    Exit For
                End If
                trkd = trkd + 1
            Next
            ' pData is indexed as (item column, row) and sized one larger in each dimension than
            ' the counts.
            ReDim pData(0 To intMaxCnt, 0 To trkd)

            For rowCnt = 0 To trkd - 1      ' 行単位
                str = PGridDt(POd(rowCnt))      ' 行毎のデータ
                hStr = Split(str, ",")
                ReDim pStr(0 To hStr.Length)

                pgk = 2
                ' 対象行の表示データのueに値有り
                ReDim pStr(0 To hmode.Length - 1)
                ReDim jStr(0 To intMaxCnt)
                jStr = Split(str, ",")
                ' pgk walks the record fields from index 2 and advances only for assigned slots,
                ' so the k-th assigned slot reads field k + 2.
                For bt As Integer = 0 To hmode.Length - 1
                    If assign.DataA(bt) Then
                        If jStr(pgk) <> "" Then

                            resultNo = GetResultSignalNo(assign, pgk - 2)       '結果 No
                            indexNo = GetResultDispIndex(assign.DataA(resultNo), dispDataGridCell)            ' 項目 No
                            pData(indexNo, rowCnt) = jStr(pgk).Replace("""", "")
                            ' Slots 4, 38 and 46 are rendered through GetHantei, GetHantei2 and
                            ' GetHantei3, each prefixed by ReqHanteiPrt, which receives the
                            ' judgement, ID and job fields of the row.
                            If bt = 4 Then
                                hnt = ""

                                GetHantei(pData(indexNo, rowCnt), hnt, 0)
                                pData(indexNo, rowCnt) = ReqHanteiPrt(hStr(judgeNo), bt, hStr(idNo), hStr(jobNo), 0) & hnt
                            ElseIf bt = 38 Then
                                hnt2 = ""

                                GetHantei2(pData(indexNo, rowCnt), hnt2, 0)
                                pData(indexNo, rowCnt) = ReqHanteiPrt(hStr(judgeNo), bt, hStr(idNo), hStr(jobNo), 0) & hnt2
                            ElseIf bt = 46 Then
                                hnt3 = ""

                                GetHantei3(pData(indexNo, rowCnt), hnt3, 0)
                                pData(indexNo, rowCnt) = ReqHanteiPrt(hStr(judgeNo), bt, hStr(idNo), hStr(jobNo), 0) & hnt3
                            Else
                                ' Numeric values pass their parsed number to ReqHanteiPrt, while
                                ' text passes 0; the prefix is placed before the original text.
                                If IsNumeric(pData(indexNo, rowCnt)) Then
                                    pData(indexNo, rowCnt) = ReqHanteiPrt(hStr(judgeNo), bt, hStr(idNo), hStr(jobNo), Double.Parse(pData(indexNo, rowCnt))) & pData(indexNo, rowCnt)
                                Else
                                    pData(indexNo, rowCnt) = ReqHanteiPrt(hStr(judgeNo), bt, hStr(idNo), hStr(jobNo), 0) & pData(indexNo, rowCnt)
                                End If
                            End If
                        End If
                        pgk = pgk + 1
                    End If
                Next

                str = Now().ToString("yyyy/MM/dd-HH:mm")
                Dim ccNo As Integer = 1

                ' The print data is handed over after each row. A False result shows message 31
                ' and ends the row loop, and the check after the loop repeats the message.
                ret = PrintDataOutResult(pData, assign, GL_System.Project(PIdx), z, x, str, bDd, fCh, hmode, ccNo)
                If ret Then
                Else
                    '印刷するデータはない
                    Call gMsgOut(31, "")
                    Exit For
                End If
            Next

            ' The spooled file in the Temp folder is printed only when the last handover
            ' succeeded.
            If ret = True Then
                '印刷処理
                PrintOutMultiYoko(GetBRIRITECSystemPath("\Temp") & "\Print_FasteningResultMonitor.dat", 1.0F)
            Else
                '印刷するデータはない
                Call gMsgOut(31, "")
            End If
        Else
            '印刷するデータはない
            Call gMsgOut(32, "")
        End If
    End Sub

#Region "Page Increment()"
    Private Sub ButtonPageInc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPageInc.Click
        ' For live data this first reloads GridDt/Od from the temporary file; a failed reload
        ' leaves the page unchanged.
        If MakeMoniterData(SheetAssign) = False Then
            Exit Sub
        End If

        Dim page As Integer
        Dim w As Integer, index As Integer

        ' GridDt can be Nothing before any data is loaded, in which case the length lookup throws
        ' and is treated as 0 entries.
        Try
            w = GridDt.GetLength(0)
        Catch ex As Exception
            w = 0
        End Try

        If w <= 0 Then
            TextBoxPage.Text = "1"

            Exit Sub
        End If

        index = Val(TextBoxPage.Text)

        ' The next page is clamped. When it equals the current page, as when moving past the last
        ' page, nothing is redrawn; otherwise the page box already holds the new value for
        ' resultDataDisp to read.
        page = index + 1
        page = TextPageCheck(page)
        If page = index Then
        Else
            Call resultDataDisp(SheetAssign)
        End If
    End Sub

    Private Sub ButtonPageDec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPageDec.Click
        If MakeMoniterData(SheetAssign) = False Then
            Exit Sub
        End If
        Dim page As Integer
        Dim w As Integer, index As Integer

        Try
            w = GridDt.GetLength(0)
        Catch ex As Exception
            w = 0
        End Try

        If w <= 0 Then
            TextBoxPage.Text = "1"

            Exit Sub
        End If

        index = Val(TextBoxPage.Text)

        ' Going back from page 1 gives 0, which clamps to 1 and causes no redraw.
        page = index - 1
        page = TextPageCheck(page)
        If page = index Then
        Else
            Call resultDataDisp(SheetAssign)
        End If
    End Sub

    Private Sub ButtonDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MakeMoniterData(SheetAssign) = False Then
            Exit Sub
        End If

        Dim w As Integer
        Dim index As Integer

        Try
            w = GridDt.GetLength(0)
        Catch ex As Exception
            w = 0
        End Try

        If w <= 0 Then
            TextBoxPage.Text = "1"

            Exit Sub
        End If

        index = Val(TextBoxPage.Text)

        ' Only the page box is clamped; the grid is redrawn even when the page did not change.
        TextPageCheck(index)

        '表示
        Call resultDataDisp(SheetAssign)
    End Sub

    Private Sub TextBoxPage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxPage.KeyDown
        '[Enter]が押された時
        If e.KeyData = (Keys.Enter) Then
            If MakeMoniterData(SheetAssign) = False Then
                Exit Sub
            End If

            Dim w As Integer
            Dim index As Integer

            Try
                w = GridDt.GetLength(0)
            Catch ex As Exception
                w = 0
            End Try

            If w <= 0 Then
                TextBoxPage.Text = "1"

                Exit Sub
            End If

            index = Val(TextBoxPage.Text)

            ' Enter clamps the typed page and redraws, just like the display button.
            TextPageCheck(index)

            '表示
            Call resultDataDisp(SheetAssign)
        End If
    End Sub

    Private Sub TextBoxPage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPage.LostFocus
        If MakeMoniterData(SheetAssign) = False Then
            Exit Sub
        End If

        Dim w As Integer, index As Integer

        Try
            w = GridDt.GetLength(0)
        Catch ex As Exception
            w = 0
        End Try

        If w <= 0 Then
            TextBoxPage.Text = "1"

            Exit Sub
        End If

        index = Val(TextBoxPage.Text)

        ' Losing focus only corrects the page text; the grid is not redrawn.
        TextPageCheck(index)
    End Sub

    Private Function TextPageCheck(ByVal pg As Integer) As Integer
        Dim w As Integer
        Dim maxPg As Integer

        Dim page As Integer = 1

        Try
            w = GridDt.GetLength(0)
        Catch ex As Exception
            w = 0
        End Try
        ' In live mode the column-name line in GridDt(0) is not counted as a record.
        If blnMoniFlag AndAlso w > 0 Then w = w - 1

        page = pg

        If page <= 0 Then
            page = 1
        Else
            With FpSpread_SheetResult
                ' maxPg rounds up: 251 live entries become 250 records, which give 3 pages (100,
                ' 100, 50), so page 5 clamps to 3. With no records maxPg is 0, so any positive
                ' page becomes 0.
                If w Mod .RowCount = 0 Then
                    maxPg = Int(w / .RowCount)
                Else
                    maxPg = Int(w / .RowCount) + 1
                End If

                If page > maxPg Then
                    page = maxPg
                End If
            End With
        End If
        ' The clamped page is written back to the box, which resultDataDisp then reads.
        TextBoxPage.Text = page.ToString
        Return page
    End Function
#End Region

    Private Sub DispMaxPage(ByVal assign As STR_RESULTASSIGN)
        Dim w As Integer
        Dim maxPg As Integer

        ' For live data the temporary file is reread first, so the count includes the record just
        ' written.
        If MakeMoniterData(assign) = False Then
            Exit Sub
        End If

        Try
            w = GridDt.GetLength(0)
        Catch ex As Exception
            w = 0
        End Try
        ' This uses the same rounded-up division as TextPageCheck, so the total page count shown
        ' agrees with the page limit.
        If blnMoniFlag AndAlso w > 0 Then w = w - 1

        With FpSpread_SheetResult
            If w Mod .RowCount = 0 Then
                maxPg = Int(w / .RowCount)
            Else
                maxPg = Int(w / .RowCount) + 1
            End If

        End With
        tbAllPage.Text = maxPg.ToString

    End Sub

    Private Function MakeMoniterData(ByVal assign As STR_RESULTASSIGN) As Boolean
        Dim w As Integer
        Dim readData As String = ""
        Dim headRdata As String = ""

        Dim i As Integer

        Dim sr As System.IO.StreamReader = Nothing
        Dim ErrSw As Integer

        ' Only the temporary file is reloaded. For a file opened by the user this returns True and
        ' keeps the sorted GridDt/Od.
        If lgDispDataKind <> gMakeEorTempFileNm(PIdx) Then
            Return True
        End If

        ErrSw = 0
        Try
            sr = New System.IO.StreamReader(lgDispDataKind, System.Text.Encoding.Default)

            ' Five lines are skipped (the second is the version), but the file has six header
            ' lines, so the column-name line becomes GridDt(0); live paging offsets by one to skip
            ' it.
            headRdata = sr.ReadLine()

            Ver = sr.ReadLine()

            headRdata = sr.ReadLine()
            headRdata = sr.ReadLine()

            ' The layout passed in becomes the displayed one, which later page changes reuse.
            SheetAssign = assign

            headRdata = sr.ReadLine()

            readData = sr.ReadToEnd()
        Catch ex As Exception
            ErrSw = 1
        End Try

        Try
            sr.Close()
        Catch ex As Exception
        End Try

        ' A missing or unreadable file resets the page box and returns False, so the callers leave
        ' the grid as it is.
        If ErrSw = 1 Then
            TextBoxPage.Text = "1"

            Return False
        End If

        ' The number of lines is the number of CR LF pairs, counted by the shrink in length when
        ' they are removed.
        w = (readData.Length - readData.Replace(vbCrLf, "").Length) \ vbCrLf.Length
        ReDim GridDt(0 To w - 1)
        ReDim Od(0 To w - 1)

        ' The final two-character line break is removed so the split does not produce an empty
        ' last entry; this needs readData to end with CR LF.
        readData = readData.Substring(0, readData.Length - 2)

        GridDt = readData.Split(vbCrLf)

        ' Each line is normalized like a file line. Od keeps the file order (newest first), since
        ' the file is already written that way.
        For i = 0 To w - 1
            GridDt(i) = DeleteHanteiPart(GL_System.Project(PIdx), GridDt(i), Ver, selectResultAssign)

            GridDt(i) = AssignDataMake(assign, GridDt(i), Ver)
            Od(i) = i
        Next

        Return True

    End Function

    Private Sub ButtonAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAssign.Click
        ' The layout dialog is given this form's project and spindle indexes, with Sw 0, and shown
        ' modally.
        frmFasteningResultAssign2.PIdx = PIdx
        frmFasteningResultAssign2.SIdx = SIdx
        frmFasteningResultAssign2.Sw = 0
        frmFasteningResultAssign2.ShowDialog()

        ' After a confirmed change, the new layout is loaded and the grid is cleared. The
        ' temporary file is deleted because its header holds the old item list, and the next
        ' record then starts a new file with the current layout.
        If frmFasteningResultAssign2.Ret = True Then

            FpSpreadResult.SuspendLayout()
            rRa = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign2
            rUnit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT

            Call assignListMake(rRa)
            With FpSpread_SheetResult
                Dim row As Integer, col As Integer
                Dim SheetDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

                SheetDataModel = .Models.Data

                For row = 0 To .RowCount - 1
                    For col = 0 To .ColumnCount - 1
                        SheetDataModel.SetValue(row, col, "")
                    Next
                Next
            End With
            TextBoxPage.Text = "1"

            ' EORテンポラリー削除
            Call gDeleteEorTempFileNm(PIdx)

            Call FpSpreadResult.ResumeLayout(True)
        End If
        ' The dialog is disposed whether or not the change was confirmed.
        frmFasteningResultAssign2.Dispose()

    End Sub

    ' 2020.03.03
    Private Sub FpSpreadResult_Enter(sender As Object, e As EventArgs) Handles FpSpreadResult.Enter

        ' Entering the grid activates the form that contains it.
        Me.FpSpreadResult.FindForm.Activate()

    End Sub
End Class
