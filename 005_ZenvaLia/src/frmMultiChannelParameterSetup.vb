' Edits the multi-channel parameters of one spindle, chosen by PIdx and SIdx, in a Spread sheet.
' In that sheet, channel index n owns column SHEET_ST_COL + 2n for its values and the column after
' it for stage torque curves. LoadForm copies the spindle's MuChPara into wkMuChPara, builds the
' combo lists and draws each active channel through chDisp, setSheetStyleCopy and progparaPutSub.
' Edits stay in the sheet, and CellChanged keeps stage channels and result combos in step and
' bolds values that differ from MuChParaPrev. OK checks the sheet, refuses to drop channels that
' ID areas or job steps still use, writes back with progparaGet and reloads other open forms.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class frmMultiChannelParameterSetup
    '****************************************************************
    '* シート列定数
    '****************************************************************
    Private Const SHEET_ST_COL As Integer = 3

    ''' <summary>
    ''' Sheet row indexes counted from 0. MchNo is row 1, the nine results EOR1_FTrq..EOR9_Stat are
    ''' rows 8..16, the eight stages SL_1..SL_8 are rows 18..25 and LoggerProhibitDaatOut is row 27.
    ''' DispChangeDataFont uses 8 To 16 literally, so this order must be kept.
    ''' </summary>
    Public Enum rowName
        CopyBotton = 0
        MchNo
        MchName
        BatchCount
        CountMethod
        CountNo
        ToolLock
        StopBetweenStage
        EOR1_FTrq
        EOR2_FAng
        EOR3_RundownAng
        EOR4_SelfTapTrq
        EOR5_SMonTrq
        EOR6_FMonTrq
        EOR7_SCurMon
        EOR8_FCurMon
        EOR9_Stat
        StageListHeader
        SL_1
        SL_2
        SL_3
        SL_4
        SL_5
        SL_6
        SL_7
        SL_8
        DataOut
        LoggerProhibitDaatOut
    End Enum

    ''' <summary>
    ''' LoadForm rebuilds the work arrays from the spindle and redraws everything. CallUpdate first
    ''' pulls the sheet into the work arrays, so the user's unsaved edits survive the redraw.
    ''' </summary>
    Public Enum DispType
        LoadForm = 0
        CallUpdate = 1
    End Enum

    ''' <summary>
    ''' Set by the caller before LoadForm; together with SIdx it selects the spindle whose data this
    ''' form reads and writes.
    ''' </summary>
    Public PIdx As Integer                          'PIdx   :現在のﾌﾟﾛｼﾞｪｸﾄ Index
    Public SIdx As Integer                          'SIdx   :現在のｽﾋﾟﾝﾄﾞﾙ Index
    Private grFlag As Integer                       'ｸﾞﾘｯﾄﾞの色初期化ﾌﾗｸﾞ
    ''' <summary>
    ''' Filled from the constant table in LoadForm; element 0 becomes the text of the copy button.
    ''' </summary>
    Private hd2() As String                         '1列目項目名の配列
    ''' <summary>
    ''' Batch count combo source; each entry is a String array whose element 1 is the shown text and
    ''' element 2 the stored value.
    ''' </summary>
    Private hd3_a As New ArrayList

    ''' <summary>
    ''' Field initializers run in declaration order, so the arrays sized with this value get 101
    ''' elements, indexes 0..100.
    ''' </summary>
    Private MAX_CMB_STR As Integer = 100

    Private strBatCnt(MAX_CMB_STR) As String          '   ﾌﾟﾛｸﾞﾗﾑﾊﾟﾗﾒｰﾀｰｺﾝﾎﾞﾎﾞｯｸｽ用(ｶｳﾝﾄ数)
    Private strBatchCountMethod() As String         '   ﾌﾟﾛｸﾞﾗﾑﾊﾟﾗﾒｰﾀｰｺﾝﾎﾞﾎﾞｯｸｽ用(ｶｳﾝﾄ数手法)
    Private strToolLock(MAX_CMB_STR) As String      '   ﾌﾟﾛｸﾞﾗﾑﾊﾟﾗﾒｰﾀｰｺﾝﾎﾞﾎﾞｯｸｽ用(Tool Lock)
    Private strStageStop(MAX_CMB_STR) As String     '   ﾌﾟﾛｸﾞﾗﾑﾊﾟﾗﾒｰﾀｰｺﾝﾎﾞﾎﾞｯｸｽ用(Stage Stop)
    Private strTrqCurve(MAX_CMB_STR) As String      '   ﾌﾟﾛｸﾞﾗﾑﾊﾟﾗﾒｰﾀｰｺﾝﾎﾞﾎﾞｯｸｽ用(TRQ CURVE)
    ''' <summary>
    ''' Element 0 is the text of the fixed '0' entry at the top of every result combo.
    ''' </summary>
    Private strResultEor() As String
    ''' <summary>
    ''' Element 0 is the text of the '0' entry at the top of the stage channel combo.
    ''' </summary>
    Private strChCombo() As String
    ''' <summary>
    ''' Working copy of the spindle's ChUse, 1 for a channel in use; the add/remove and copy dialogs
    ''' change it, and OK writes it back.
    ''' </summary>
    Private wkChUse(99) As Integer
    ''' <summary>
    ''' Working copy of the spindle's MuChPara; its iChannel together with wkChUse decides which
    ''' column pairs chDisp shows.
    ''' </summary>
    Private wkMuChPara(99) As STR_MUCHPARA
    Private lgKensaErrMsg() As String

    ''' <summary>
    ''' Set by any combo edit or dialog change and cleared by OK; while it is set, FormClosing asks
    ''' before closing.
    ''' </summary>
    Private chgMsgOn As Boolean
    Private blnPulseOnlyTool As Boolean = False

    ''' <summary>
    ''' Channel names for row MchName, taken from ProgPara on a full load and read back from the
    ''' sheet by CopyWorkData.
    ''' </summary>
    Public strMuChName(99) As String               'Edit wk
    ''' <summary>
    ''' Per-channel baseline that DispChangeDataFont compares the sheet with; a differing cell turns
    ''' bold. Filled from the spindle's MuChParaPrev on a full load and in ReDrawAfterUpload, and
    ''' from fresh defaults when a channel is added.
    ''' </summary>
    Private MuChParaPrev(99) As STR_MUCHPARA

    ''' <summary>
    ''' While True, CellChanged returns at once. It starts True so that cells written during loading
    ''' are ignored, and every programmatic sheet rewrite sets it around its work.
    ''' </summary>
    Private blProcessingFlag As Boolean = True
    ' Show()用フォームオプションクラス
    Private _fm As clsFormOption
    Private spdDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    Private spdStyleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
    Private spdAxisModelCol As FarPoint.Win.Spread.Model.DefaultSheetAxisModel
    Private spdSpanModel As FarPoint.Win.Spread.Model.DefaultSheetSpanModel
    Private alProgramListData As ArrayList
    Private alProgramList As ArrayList


    ''' <summary>
    ''' Row-indexed style templates cloned from column 3 in LoadForm; new channel columns and the
    ''' bold/normal switch copy from them.
    ''' </summary>
    Private styleNormal() As StyleInfo
    Private styleBold() As StyleInfo
    Private styleNormal_TrqCurve As StyleInfo
    Private styleBold_TrqCurve As StyleInfo
    ''' <summary>
    ''' One clone of the named result combo style per channel index 0..99, made on a full load.
    ''' </summary>
    Private styleNormal_7Result(99) As StyleInfo

    Private _Control As frmMultiChannelParameterSetup_Control

    ''' <summary>
    ''' The Load event is wired here to frmProgramParameterSetup_Load instead of through a Handles
    ''' clause.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmProgramParameterSetup_Load
    End Sub

    '***********************************************************************************
    '*  機能  : ProgPara をシートにセット
    '*  戻り値:
    '*  引数  :
    '*  備考  : 列はidx で指定（ch - 1)
    '*
    '***********************************************************************************
    Private Sub progparaPutSub(ByRef MuCh() As STR_MUCHPARA, ByRef Prog As STR_PROGPARA, ByVal idx As Integer)
        Dim col As Integer                  '列 Col index
        Dim row1 As Integer                 '行 Row index

        ' Writes one channel into its column pair, e.g. idx 4 gives col 3 + 8 = 11 and CH text
        ' '5'. The channel name comes from strMuChName.
        col = SHEET_ST_COL + (idx * 2)
        spdDataModel.SetValue(rowName.MchNo, col, (idx + 1).ToString)                         'CH
        spdDataModel.SetValue(rowName.MchName, col, strMuChName(idx))                         'Channel Name
        spdDataModel.SetValue(rowName.BatchCount, col, MuCh(idx).iBatCount)                   'Batch Ct
        spdDataModel.SetValue(rowName.CountMethod, col, MuCh(idx).iBatCountMethod)            'Batch Method
        spdDataModel.SetValue(rowName.CountNo, col, MuCh(idx).iBatSize)                       'Ct NO
        spdDataModel.SetValue(rowName.ToolLock, col, MuCh(idx).iToolLock)                     'Tool Lock
        spdDataModel.SetValue(rowName.StopBetweenStage, col, MuCh(idx).iStageStop)            'Stop Between Stage
        spdDataModel.SetValue(rowName.DataOut, col, MuCh(idx).iDataOut)
        spdDataModel.SetValue(rowName.LoggerProhibitDaatOut, col, MuCh(idx).iLoggerProhibitDataOut)

        ' The stage list header text of this pair is copied from the template columns 3 and 4.
        spdDataModel.SetValue(rowName.StageListHeader, col, spdDataModel.GetValue(rowName.StageListHeader, SHEET_ST_COL))
        spdDataModel.SetValue(rowName.StageListHeader, col + 1, spdDataModel.GetValue(rowName.StageListHeader, SHEET_ST_COL + 1))

        ' Row i holds stage i - SL_1, so row 18 is stage 0: its channel is in col and its torque
        ' curve in col + 1. Stages are filled before the result combos are built, because
        ' sheetPSetResultCombobox reads these cells to pick the stage entries it offers.
        For i As Integer = rowName.SL_1 To rowName.SL_8
            row1 = i
            spdDataModel.SetValue(row1, col, MuCh(idx).iStageCh(i - rowName.SL_1))
            spdDataModel.SetValue(row1, col + 1, MuCh(idx).iStageTrq(i - rowName.SL_1))
        Next

        ' With LoadFlag True all nine result cells are reset to '0', so the stored results have to
        ' be written after this call, as the loop below does.
        sheetPSetResultCombobox(idx, col, True)

        ' Result index i goes to row 8 + i, EOR1_FTrq through EOR9_Stat.
        For i As Integer = 0 To 8                                          'ok-11MCH
            row1 = i + rowName.EOR1_FTrq                                   '2010/07/09 If作成し直し
            spdDataModel.SetValue(row1, col, MuCh(idx).iResult(i))
        Next

    End Sub

    '***********************************************************************************
    '*  機能  : シートの内容を ProgPara に書き戻す
    '*  戻り値:
    '*  引数  :
    '*  備考  :
    '*
    '***********************************************************************************
    Private Sub progparaGet(ByRef MuCh() As STR_MUCHPARA, ByRef Prog As STR_PROGPARA, ByVal use() As Integer)
        Dim col As Integer              '列 Colu index
        Dim row1 As Integer             '行 Row index
        Dim wkName As String

        ' Writes the sheet back into MuCh and Prog, which OK passes ByRef as the spindle's own
        ' arrays, so the global data changes here. For channels 0..98, MuCh.Update becomes 1 when
        ' the use flag or iChannel differs between work copy and spindle, or when any field
        ' differs from its cell.
        For ch As Integer = 0 To 98
            If (use(ch) <> GL_System.Project(PIdx).Spindle(SIdx).ChUse(ch)) Or (GL_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel <> wkMuChPara(ch).iChannel) Then
                MuCh(ch).Update = 1
            End If
            ' Only channels in use in both work flags are read from the sheet. Removed channels
            ' keep their values here, and OK resets them afterwards.
            If use(ch) = 1 And wkMuChPara(ch).iChannel = 1 Then
                col = SHEET_ST_COL + (ch * 2)
                ' An empty name cell is stored as an empty string instead of Nothing.
                If spdDataModel.GetValue(rowName.MchName, col) Is Nothing Then
                    wkName = ""
                Else
                    wkName = CType(spdDataModel.GetValue(rowName.MchName, col), String)
                End If
                ' A changed name flags the ProgPara channel entry, not the MuChPara entry, as
                ' updated.
                If Prog.CH(ch).CH01_CHANNEL_NAME <> wkName Then
                    Prog.CH(ch).Update = 1
                End If
                Prog.CH(ch).CH01_CHANNEL_NAME = wkName

                ' Every field follows the same pattern: compare the stored value with the cell
                ' object, set Update on a difference, then store the cell converted with CType.
                ' The compare has to come before the assignment, or the difference would be lost.
                If MuCh(ch).iBatCount <> spdDataModel.GetValue(rowName.BatchCount, col) Then    'バッチカウント
                    MuCh(ch).Update = 1
                End If
                MuCh(ch).iBatCount = CType(spdDataModel.GetValue(rowName.BatchCount, col), Integer)
                If MuCh(ch).iBatCountMethod <> spdDataModel.GetValue(rowName.CountMethod, col) Then     'カウント手段
                    MuCh(ch).Update = 1
                End If
                MuCh(ch).iBatCountMethod = CType(spdDataModel.GetValue(rowName.CountMethod, col), Integer)
                If MuCh(ch).iBatSize <> spdDataModel.GetValue(rowName.CountNo, col) Then         'カウントNo
                    MuCh(ch).Update = 1
                End If
                MuCh(ch).iBatSize = CType(spdDataModel.GetValue(rowName.CountNo, col), Integer)             'カウントNo
                If MuCh(ch).iToolLock <> spdDataModel.GetValue(rowName.ToolLock, col) Then       'ツールロック
                    MuCh(ch).Update = 1
                End If
                MuCh(ch).iToolLock = CType(spdDataModel.GetValue(rowName.ToolLock, col), Integer)             'ツールロック
                If MuCh(ch).iStageStop <> spdDataModel.GetValue(rowName.StopBetweenStage, col) Then     'Stop Between Stage
                    MuCh(ch).Update = 1
                End If
                MuCh(ch).iStageStop = CType(spdDataModel.GetValue(rowName.StopBetweenStage, col), Integer) 'Stop Between Stage
                If MuCh(ch).iDataOut <> spdDataModel.GetValue(rowName.DataOut, col) Then     'データ出力
                    MuCh(ch).Update = 1
                End If
                MuCh(ch).iDataOut = CType(spdDataModel.GetValue(rowName.DataOut, col), Integer)                 'データ出力
                If MuCh(ch).iLoggerProhibitDataOut <> spdDataModel.GetValue(rowName.LoggerProhibitDaatOut, col) Then     'データ出力
                    MuCh(ch).Update = 1
                End If
                MuCh(ch).iLoggerProhibitDataOut = CType(spdDataModel.GetValue(rowName.LoggerProhibitDaatOut, col), Integer)                 'データ出力

                ' Result rows 8..16 map to iResult(0..8).
                For i As Integer = 0 To 8
                    row1 = i + rowName.EOR1_FTrq
                    If MuCh(ch).iResult(i) <> spdDataModel.GetValue(row1, col) Then           '2010/07/09 If作成し直し
                        MuCh(ch).Update = 1
                    End If
                    MuCh(ch).iResult(i) = CType(spdDataModel.GetValue(row1, col), Integer)             'Result EOR
                Next

                ' Stage i uses row SL_1 + i, with its channel in col and its torque curve in col +
                ' 1.
                For i As Integer = 0 To 7
                    row1 = i + rowName.SL_1
                    If MuCh(ch).iStageCh(i) <> spdDataModel.GetValue(row1, col) Then        '段取りCH
                        MuCh(ch).Update = 1
                    End If
                    MuCh(ch).iStageCh(i) = CType(spdDataModel.GetValue(row1, col), Integer)        '段取りCH
                    '段取りTrq
                    If MuCh(ch).iStageTrq(i) <> spdDataModel.GetValue(row1, col + 1) Then
                        MuCh(ch).Update = 1
                    End If
                    MuCh(ch).iStageTrq(i) = CType(spdDataModel.GetValue(row1, col + 1), Integer)
                Next
            End If
        Next
    End Sub
    '**************************************************************************************
    '*  機能: シートの内容をワークにcopyする
    '*
    '*  引数:
    '*
    '*  備考:
    '***************************************************************************************
    Private Sub CopyWorkData()

        Dim col As Integer              '列 Colu index
        Dim row1 As Integer             '行 Row index

        ' Pulls the visible sheet values into strMuChName and wkMuChPara so that a CallUpdate
        ' redraw starts from the user's current edits.
        For ch As Integer = 0 To 98
            If wkChUse(ch) = 1 And wkMuChPara(ch).iChannel = 1 Then

                col = SHEET_ST_COL + (ch * 2)
                strMuChName(ch) = CType(spdDataModel.GetValue(rowName.MchName, col), String)
                'Batch Ct
                wkMuChPara(ch).iBatCount = CType(spdDataModel.GetValue(rowName.BatchCount, col), Integer)
                'Batch Method
                wkMuChPara(ch).iBatCountMethod = CType(spdDataModel.GetValue(rowName.CountMethod, col), Integer)
                'Ct.NO
                wkMuChPara(ch).iBatSize = CType(spdDataModel.GetValue(rowName.CountNo, col), Integer)
                'Tool Lock
                wkMuChPara(ch).iToolLock = CType(spdDataModel.GetValue(rowName.ToolLock, col), Integer)
                'Stop Betwwn Usage
                wkMuChPara(ch).iStageStop = CType(spdDataModel.GetValue(rowName.StopBetweenStage, col), Integer)
                wkMuChPara(ch).iDataOut = CType(spdDataModel.GetValue(rowName.DataOut, col), Integer)
                wkMuChPara(ch).iLoggerProhibitDataOut = CType(spdDataModel.GetValue(rowName.LoggerProhibitDaatOut, col), Integer)
                'Result EOR
                For i As Integer = 0 To 8
                    ' Result index i is read from row 8 + i, the same mapping that progparaPutSub
                    ' writes.
                    row1 = i + rowName.EOR1_FTrq
                    wkMuChPara(ch).iResult(i) = CType(spdDataModel.GetValue(row1, col), Integer)             'ok-11MCH
                Next

                'Stage List
                For i As Integer = 0 To 7
                    Dim row2 As Integer
                    row2 = i + rowName.SL_1
                    wkMuChPara(ch).iStageCh(i) = CType(spdDataModel.GetValue(row2, col), Integer)             'ok-11MCH
                Next
            Else
                ' A channel still active in the spindle but switched off in the work copy is reset
                ' to Init defaults, and its name is cleared.
                If gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = 1 And wkMuChPara(ch).iChannel = 0 Then
                    wkMuChPara(ch).Init()
                    strMuChName(ch) = ""
                End If
            End If
        Next
    End Sub
    '***********************************************************************************
    '*  機能  : 結果の Combobox を変更する
    '*  戻り値:
    '*  引数  :
    '*  備考  : 列はidx で指定（ch - 1)
    '*         段取チャンネル変更時(変更されたCOL以外が引数として渡される)/全列初期設定時(ロード時)
    '***********************************************************************************
    Private Sub sheetPSetResultCombobox(ByVal Ch As Integer, ByVal Col As Integer, Optional ByVal LoadFlag As Boolean = False)
        ' Rebuilds the item list of the nine result combos in one channel column from that
        ' column's stage list. chDisp calls it for each channel it draws with LoadFlag True, and
        ' CellChanged calls it with False after a stage channel changes. Columns left of the first
        ' channel have no result combos and are ignored.
        If Col < SHEET_ST_COL Then Exit Sub

        Dim cmbCh As Integer                    '段取りCH
        Dim cmbValue As Integer                 'コンボボックスデータ
        Dim stgCh As Integer                    '段取りCH
        Dim cmb As ComboBoxCellType
        Dim Str As String
        Dim a_Cmbitem As New ArrayList
        Dim a_ValueItem As New ArrayList
        Dim StyleInfoWk As StyleInfo
        Dim bSucsess As Boolean
        Dim bFlag As Boolean
        StyleInfoWk = styleNormal_7Result(Ch)


        ' CBに表示する文字列配列を取得
        cmb = New ComboBoxCellType
        ' With EditorValue.ItemData the cell stores the ItemData string ('0', '1'..'8') rather
        ' than the shown text, so cell values compare directly with iResult.
        cmb.EditorValue = EditorValue.ItemData

        ' The '0' entry is always added, so a reset result cell always matches an item.
        a_ValueItem.Add("0")
        a_Cmbitem.Add(strResultEor(0)) 'スタート//2010/08/07
        '------------------------------------------

        For stgCh = 0 To 7
            ' Each of the 8 stages whose cell holds a channel 1..99 adds value n = stage + 1 with
            ' text 'nST (name)'. For example, stage index 2 on a named channel gives '3' and '3ST
            ' (name)'. The name comes from wkMuChPara(Ch).iStageCh, so the work array must already
            ' hold the new stage channel. An empty name skips the stage, and Integer.Parse needs
            ' integer text in the cell.
            cmbCh = Integer.Parse(CStr(spdDataModel.GetValue(rowName.SL_1 + stgCh, Col)))      '段取りCH
            If ((cmbCh >= 1) And (cmbCh <= 99)) Then
                Str = GetMultiChName2(PIdx, SIdx, CType(wkMuChPara(Ch).iStageCh(stgCh) - 1, Integer), bSucsess, bFlag)
                If Str.Length > 0 Then
                    a_ValueItem.Add((stgCh + 1).ToString)
                    a_Cmbitem.Add((stgCh + 1).ToString & "ST (" & Str & ")")
                End If
            End If

        Next
        cmb.Items = a_Cmbitem.ToArray(GetType(String))
        cmb.ItemData = a_ValueItem.ToArray(GetType(String))
        'Result EOR
        For stgCh = 0 To 8
            ' cmbCh is reused as a row here: 8 + stgCh.
            cmbCh = stgCh + rowName.EOR1_FTrq
            bFlag = False
            FpSpread_Sheet1.Cells(cmbCh, Col).CellType = cmb
            ' The same combo object also goes onto the row templates, so result rows of
            ' styleBold/styleNormal carry the list of the column built last. For that reason
            ' ChangeFontStyle only changes the font on result rows.
            styleBold(cmbCh).CellType = cmb
            styleNormal(cmbCh).CellType = cmb
            ' After an edit, a result pointing at a still-offered stage keeps its value, and one
            ' pointing at a stage that lost its channel falls back to '0'. For example, result '4'
            ' just after stage 4 is cleared becomes '0'.
            If Not LoadFlag Then
                cmbValue = Integer.Parse(CStr(spdDataModel.GetValue(cmbCh, Col)))                '段取りCH
                For cmbIdx As Integer = 0 To a_ValueItem.Count - 1
                    If cmbValue = Integer.Parse(CStr(a_ValueItem(cmbIdx))) Then
                        bFlag = True
                        Exit For
                    End If
                Next
                If Not bFlag Then
                    spdDataModel.SetValue(cmbCh, Col, "0")
                End If

            Else
                ' On load every result becomes '0'; progparaPutSub writes the stored results right
                ' after.
                spdDataModel.SetValue(cmbCh, Col, "0")
            End If
        Next
    End Sub

    '****************************************************************
    '* フォーム closing
    '****************************************************************
    Private Sub frmProgramParameterSetup_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unsaved edits trigger message 44 unless the global close flag is set. Any answer other
        ' than Yes cancels the close and leaves the spindle flags as they are.
        If (chgMsgOn = True) And (GL_CloseFlag = False) Then
            If gMsgOut(44, "") <> vbYes Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Only reached when the close goes ahead. The open flag set by LoadForm and the edit flag
        ' set by edits are cleared for this spindle.
        gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Flag = False
        gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Edit = False

        gFrmPosSize(Me, 1, 0, -1)
    End Sub

    '****************************************************************
    '* Ｃａｎｃｅｌ
    '****************************************************************
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Close runs FormClosing, so pending edits still get the prompt; nothing is written back
        ' here.
        Me.Close()

    End Sub
    '****************************************************************
    '* Seve(OK)
    '****************************************************************
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Saves only after the user confirms message 43 and CheckData passes. It then refuses to
        ' drop a channel that an ID info area or a job step still uses, writes the sheet into the
        ' spindle with progparaGet, syncs use flags from column visibility and reloads other open
        ' forms. The form stays open afterwards.
        Dim ReUseChannelIdInfoName As String
        Dim ReUseChannelIdInfoArray() As String
        Dim ReUseChannelJobName As String
        Dim ReUseChannelJobArray() As String


        '初期設定
        If gMsgOut(43, "") = MsgBoxResult.Yes Then
            ' 対象プロジェクト/スピンドル有効チェック
            If CheckData(wkChUse) = False Then
                Exit Sub
            End If

            ' Stored channel numbers are 1-based; 0 gives -1 and is skipped by the checks below.
            Dim channel As Integer = 0

            'ID情報エリアチェック
            For i As Integer = 0 To _Control.IDInfoAreaCount - 1
                channel = GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL - 1
                ' Blocked case: the channel is active in the spindle (iChannel and ChUse both 1)
                ' but removed from the work copy. For example, an ID area on channel 7 gives index
                ' 6, and if wkChUse(6) is 0 the save stops.
                If (channel >= 0) AndAlso _
                   (GL_System.Project(PIdx).Spindle(SIdx).MuChPara(channel).iChannel = 1) AndAlso _
                   (GL_System.Project(PIdx).Spindle(SIdx).ChUse(channel) = 1) AndAlso (wkChUse(channel) = 0) Then
                    ReUseChannelIdInfoName = ""
                    ReUseChannelIdInfoArray = Split(gMsgBoxData(88), ",")
                    ' The text of message 88 is split on commas. Its fifth field, when present, is
                    ' a format string that is filled with the 1-based channel number and passed on
                    ' to gMsgOut.
                    If (UBound(ReUseChannelIdInfoArray) > 3) Then
                        ReUseChannelIdInfoName = String.Format(ReUseChannelIdInfoArray(4), (channel + 1).ToString)
                    End If
                    gMsgOut(88, ReUseChannelIdInfoName)
                    ' ReUseChannelIdInfoCheck restores every such channel, not only this one, and
                    ' the save is abandoned, so the user has to press OK again.
                    ReUseChannelIdInfoCheck()
                    Exit Sub
                End If
            Next

            'ジョブ情報チェック
            Dim job, jobStep As Integer
            ' 99 jobs with 30 steps each are scanned the same way, and a hit shows message 132.
            For job = 0 To 98
                For jobStep = 0 To 29
                    channel = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(job).JobStep(jobStep).JOB01_STEP01_CH - 1
                    If (channel >= 0) AndAlso _
                       (GL_System.Project(PIdx).Spindle(SIdx).MuChPara(channel).iChannel = 1) AndAlso _
                       (GL_System.Project(PIdx).Spindle(SIdx).ChUse(channel) = 1) AndAlso (wkChUse(channel) = 0) Then
                        ReUseChannelJobName = ""
                        ReUseChannelJobArray = Split(gMsgBoxData(132), ",")
                        If (UBound(ReUseChannelJobArray) > 3) Then
                            ReUseChannelJobName = String.Format(ReUseChannelJobArray(4), (channel + 1).ToString)
                        End If
                        gMsgOut(132, ReUseChannelJobName)
                        ReUseChannelJobCheck()
                        Exit Sub
                    End If
                Next jobStep
            Next job


            '更新されてなかったら古い値を書き戻す
            If gl_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Flag = True Then
                ' When the program parameter form is open, it gets each channel's current spindle
                ' iChannel before progparaGet overwrites the data.
                For ch As Integer = 0 To 98
                    gl_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_W.CopyOldMultiChannel(gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel, ch)
                Next
            End If

            ' Writes straight into the spindle's arrays; wkChUse decides which columns are read.
            progparaGet(gl_System.Project(PIdx).Spindle(SIdx).MuChPara, gl_System.Project(PIdx).Spindle(SIdx).ProgPara, wkChUse)
            'ok-11MCH
            For ch As Integer = 0 To 98
                ' Column visibility decides the final state. A visible column makes the channel
                ' active and raises ChUseUpdate if its use flag changes; for example, visible
                ' column 11 makes channel index 4 active.
                If spdAxisModelCol.GetVisible(SHEET_ST_COL + (ch * 2)) Then
                    gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = 1
                    '2012/04/03 本体のみでID情報を変更した時の変更通知のため、Update格納処理追加
                    If gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch) <> wkChUse(ch) Then
                        gl_System.Project(PIdx).Spindle(SIdx).ChUseUpdate = 1
                    End If
                    gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch) = 1
                ElseIf ((gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = 1) AndAlso (gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch) = 1) And (wkChUse(ch) = 0)) Then
                    ' A channel active in the spindle but removed from the work copy is switched
                    ' off, and both its spindle and work entries return to defaults.
                    gl_System.Project(PIdx).Spindle(SIdx).ChUseUpdate = 1
                    gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch) = 0
                    gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = 0
                    wkMuChPara(ch).Init()
                    gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).Init()
                End If

                ' Afterwards the work flags mirror the spindle, so a second OK finds no removals.
                wkMuChPara(ch).iChannel = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel
                wkChUse(ch) = gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch)
            Next ch
            '
            gl_System.Project(PIdx).Update = 1

            '2012/04/03 ChUse更新通知
            gl_System.Project(PIdx).Spindle(SIdx).ChUseUpdate = 1
            ' Clearing the change flag means a later close no longer prompts.
            chgMsgOn = False
            gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Edit = False
            ' Open dependent forms are reloaded so they see the new channel set: program
            ' parameter, ID area assignment, job and trace job setup.
            If gl_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Flag = True Then
                gl_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_W.LoadForm(1)
            End If

            If gl_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag = True Then
                gl_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_W.LoadForm(2)
            End If
            If gl_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Flag = True Then
                gl_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_W.LoadForm(frmJobParameterSetup.DispType.CallUpdate) 'ok-11MCH
            End If
            If gl_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Flag = True Then
                gl_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_W.LoadForm(1) 'ok-11MCH
            End If
        End If

    End Sub
    '***************************************************************************************
    '* チェック
    '* Return     True CheckOK/False CheckNG
    '****************************************************************************************
    Private Function CheckData(ByVal use() As Integer) As Boolean

        ' Only the count method of channels in use in both work flags is checked. A value above
        ' the last index of COUNT_METHOD_UP_COMBDATA fails; with three entries (0..2), a value of
        ' 3 shows message 198 and returns False at the first such channel. Integer.Parse needs
        ' integer text in the cell.
        Dim sheetCol As Integer
        Dim countMethod As Integer

        Dim ch As Integer
        For ch = 0 To 98
            If use(ch) = 1 And wkMuChPara(ch).iChannel = 1 Then
                sheetCol = SHEET_ST_COL + (ch * 2)
                countMethod = Integer.Parse(CStr(spdDataModel.GetValue(rowName.CountMethod, sheetCol)))
                If countMethod > (_Control.COUNT_METHOD_UP_COMBDATA.Length - 1) Then
                    gMsgOut(198, "")
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    '*********************
    '* Spread 操作
    '********************* 
    Private Sub FpSpread_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread.ButtonClicked
        Dim col As Integer                  ' column index
        Dim row As Integer                  ' Row index
        Dim style As StyleInfo

        ' A column of -1 means no cell column was hit, and the click is ignored.
        col = e.Column
        If (col = -1) Then
            Exit Sub
        End If
        ' Row index
        row = e.Row

        ' The cell's own style tells what was pressed. A combo arrow marks the form as edited and
        ' ends edit mode, while the copy button in row CopyBotton opens the copy dialog.
        style = spdStyleModel.GetDirectInfo(row, col, Nothing)
        If TypeOf style.CellType Is ComboBoxCellType Then
            '変更ﾌﾗｸﾞON
            chgMsgOn = True
            gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Edit = True
            Me.FpSpread.EditMode = False

        ElseIf TypeOf style.CellType Is ButtonCellType Then
            Dim frmVPCopy1 As frmVariousParameterCopy
            Dim results As DialogResult
            frmVPCopy1 = New frmVariousParameterCopy(frmVariousParameterCopy.enmMode.MultiChannelParameter)
            frmVPCopy1.PIdx = PIdx
            frmVPCopy1.SIdx = SIdx

            For ch As Integer = 0 To 98
                frmVPCopy1.UsedCH(ch) = wkChUse(ch)
            Next

            ' The source channel is derived from the clicked column: column 11 gives (11 - 3) \ 2
            ' + 1 = 5, the 1-based channel.
            frmVPCopy1.CHIdx = (col - SHEET_ST_COL) \ 2 + 1
            results = frmVPCopy1.ShowDialog()
            If results <> Windows.Forms.DialogResult.Cancel Then
                'ｺﾋﾟｰ後画面変更フラグ変更
                blProcessingFlag = True
                FpSpread.SuspendLayout()
                ' chDisp assigns the chosen source entry of wkMuChPara to each target and copies
                ' the source column pair's cells in the sheet.
                chDisp(wkMuChPara, gl_System.Project(PIdx).Spindle(SIdx).ProgPara, frmVPCopy1.selCopyCH)
                FpSpread.ResumeLayout(True)
                blProcessingFlag = False
                '変更ﾌﾗｸﾞON
                chgMsgOn = True
                gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Edit = True
            End If
            frmVPCopy1.Dispose()
        End If
    End Sub
    Private Sub FpSpread_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread.CellClick
        ' Entering edit mode on click lets a combo open on the first click; ComboSelChange leaves
        ' edit mode right after a choice, so the chosen value is committed.
        Me.FpSpread.EditMode = True
    End Sub
    Private Sub FpSpread_ComboSelChange(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread.ComboSelChange
        Me.FpSpread.EditMode = False
    End Sub
    '******************************************************
    '* Spread 文字・コンボボックス変更時処理
    '*****************************************************
    Private Sub FpSpread_Sheet1_CellChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles FpSpread_Sheet1.CellChanged

        Dim Ch As Integer               ' channel no
        Dim col As Integer              ' column index
        Dim row As Integer              '行 Row index
        Dim sr As Integer
        Dim style As StyleInfo         'セルEditsStyle
        ' Programmatic writes run with the flag set and are not treated as user edits. The handler
        ' also sets it below, so rebuilding the result combos does not re-enter here.
        If blProcessingFlag = True Then
            Exit Sub
        End If


        col = e.Column

        If col = -1 Then Exit Sub

        ' Channel value columns are odd (3, 5, 7, ...) and torque columns even, so an even column
        ' is moved one left; an edit in column 12 is handled as column 11, channel index 4.
        If col <> 0 Then
            sr = col Mod 2
            If sr = 0 Then
                col = col - 1
            End If
        End If

        blProcessingFlag = True

        'ROW取得
        row = e.Row

        'ch取得
        Ch = Integer.Parse(CStr(spdDataModel.GetValue(rowName.MchNo, col))) - 1

        ' Ch is the column's CH No. cell minus one ('5' gives 4), and the composite style then
        ' tells whether the edited cell is a combo.
        style = spdStyleModel.GetCompositeInfo(row, col, -1, Nothing)
        'チャンネル有りの場合
        If Ch <> -1 Then
            'コンボボックスの場合
            If TypeOf style.CellType Is ComboBoxCellType Then

                '変更ﾌﾗｸﾞON
                chgMsgOn = True
                ' Any combo edit in a channel column counts as an unsaved change.
                gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Edit = True
                Me.FpSpread.EditMode = False

                ' A stage channel edit updates wkMuChPara first, because sheetPSetResultCombobox
                ' names its stage entries from the work array. The result combos of this column
                ' then lose entries for stages without a channel.
                If ((row >= rowName.SL_1) And (row <= rowName.SL_8)) Then
                    wkMuChPara(Ch).iStageCh(row - rowName.SL_1) = Integer.Parse(CStr(spdDataModel.GetValue(row, col)))        '段取りCH
                    'Result EOR
                    sheetPSetResultCombobox(Ch, col, False)
                End If
            End If
        End If

        ' Re-evaluates bold for the edited row of this channel only, against the MuChParaPrev
        ' baseline.
        DispChangeDataFont(row, Ch)

        blProcessingFlag = False

    End Sub

    '*****************************************************
    '* チャンネル追加・削除 button click
    '*****************************************************
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the add/remove dialog with the current work flags and applies its answer to the
        ' work copy. Use flags reach the spindle only on OK.
        Dim frmVPNew As frmVariousParameterNew
        Dim results As DialogResult

        frmVPNew = New frmVariousParameterNew(frmVariousParameterNew.enmMode.MultiChannelParameter)
        frmVPNew.intPIdx = PIdx
        frmVPNew.intSIdx = SIdx

        For ch As Integer = 0 To 98
            frmVPNew.wkCHUse(ch) = wkChUse(ch)
            frmVPNew.wkMuChannel(ch) = wkMuChPara(ch).iChannel
        Next
        results = frmVPNew.ShowDialog()

        If results <> Windows.Forms.DialogResult.Cancel Then

            blProcessingFlag = True

            For ch As Integer = 0 To 98
                '追加
                If frmVPNew.wkCHUse(ch) = 1 And wkChUse(ch) = 0 Then
                    ' For a newly added channel, ChInitData runs for the spindle and this index,
                    ' and the work entry gets Init defaults and is marked in use.
                    ChInitData(gl_System.Project(PIdx).Spindle(SIdx), ch, blnPulseOnlyTool)
                    wkMuChPara(ch).Init()
                    wkMuChPara(ch).iChannel = 1
                    wkChUse(ch) = 1
                    '変更通知の比較対象用の変数に初期化しておく。
                    '変更通知の比較をすると、意図しない変更通知が発生してしまう。
                    MuChParaPrev(ch).Init()
                    ' Both baselines, the form's and the spindle's, take the new channel's initial
                    ' values, so its cells do not appear bold right after adding.
                    MuChParaPrev(ch).Update = wkMuChPara(ch).Update
                    MuChParaPrev(ch).iChannel = wkMuChPara(ch).iChannel
                    MuChParaPrev(ch).iBatCount = wkMuChPara(ch).iBatCount
                    MuChParaPrev(ch).iBatCountMethod = wkMuChPara(ch).iBatCountMethod
                    MuChParaPrev(ch).iBatSize = wkMuChPara(ch).iBatSize
                    MuChParaPrev(ch).iToolLock = wkMuChPara(ch).iToolLock
                    MuChParaPrev(ch).iStageStop = wkMuChPara(ch).iStageStop
                    For row As Integer = 0 To 8
                        MuChParaPrev(ch).iResult(row) = wkMuChPara(ch).iResult(row)
                    Next
                    For cnt As Integer = 0 To 7
                        MuChParaPrev(ch).iStageCh(cnt) = wkMuChPara(ch).iStageCh(cnt)
                        MuChParaPrev(ch).iStageTrq(cnt) = wkMuChPara(ch).iStageTrq(cnt)
                    Next
                    MuChParaPrev(ch).iDataOut = wkMuChPara(ch).iDataOut
                    MuChParaPrev(ch).iLoggerProhibitDataOut = wkMuChPara(ch).iLoggerProhibitDataOut
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).Init()
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).Update = wkMuChPara(ch).Update
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iChannel = wkMuChPara(ch).iChannel
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatCount = wkMuChPara(ch).iBatCount
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatCountMethod = wkMuChPara(ch).iBatCountMethod
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatSize = wkMuChPara(ch).iBatSize
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iToolLock = wkMuChPara(ch).iToolLock
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageStop = wkMuChPara(ch).iStageStop
                    For row As Integer = 0 To 8
                        gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iResult(row) = wkMuChPara(ch).iResult(row)
                    Next
                    For cnt As Integer = 0 To 7
                        gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageCh(cnt) = wkMuChPara(ch).iStageCh(cnt)
                        gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageTrq(cnt) = wkMuChPara(ch).iStageTrq(cnt)
                    Next
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iDataOut = wkMuChPara(ch).iDataOut
                    gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iLoggerProhibitDataOut = wkMuChPara(ch).iLoggerProhibitDataOut
                ElseIf frmVPNew.wkCHUse(ch) = 0 And wkChUse(ch) = 1 Then
                    ' For a removed channel only the work flags are cleared; chDisp hides its
                    ' columns, and OK later resets the spindle entry.
                    wkMuChPara(ch).iChannel = 0
                    wkChUse(ch) = 0
                End If
            Next

            ' chDisp styles and fills added channels, whose columns are still hidden, and hides
            ' removed ones.
            FpSpread.SuspendLayout()
            chDisp(wkMuChPara, gl_System.Project(PIdx).Spindle(SIdx).ProgPara, Nothing)
            FpSpread.ResumeLayout(True)
            blProcessingFlag = False
            '変更ﾌﾗｸﾞON
            chgMsgOn = True
            gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Edit = True
        End If
        frmVPNew.Dispose()
    End Sub
    '***********************************************************************************
    '*  機能  :  Form Load
    '*  戻り値:
    '*  引数  :
    '*  備考  :
    '*
    '***********************************************************************************
    Public Sub LoadForm(ByVal iDispType As DispType)
        '
        FpSpread.SuspendLayout()
        ' Stays True until near the end, so none of the cell writes below trigger CellChanged.
        blProcessingFlag = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GL_Wait = 1

        Dim blnDummy As Boolean
        Dim alProgramListData As ArrayList
        Dim alProgramList As ArrayList

        Dim btn As ButtonCellType
        Dim cmb As ComboBoxCellType
        Dim f As Font
        Dim si As StyleInfo
        Dim styleCopy As StyleInfo
        Dim MachineName As String


        Dim cn As ModelDataBase
        Dim ds As DataSet
        Dim col As Integer
        Dim c() As Control
        Dim sr As Integer

        ' Full load: the work arrays are rebuilt from the spindle field by field, and names are
        ' taken only for channels active in both iChannel and ChUse.
        If iDispType = DispType.LoadForm Then
            '-----
            For ch As Integer = 0 To 98
                If gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = 1 And gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch) = 1 Then
                    strMuChName(ch) = gl_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(ch).CH01_CHANNEL_NAME
                End If
                wkChUse(ch) = gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch)
                wkMuChPara(ch).Init()
                wkMuChPara(ch).Update = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).Update
                wkMuChPara(ch).iChannel = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel
                wkMuChPara(ch).iBatCount = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iBatCount
                wkMuChPara(ch).iBatCountMethod = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iBatCountMethod
                wkMuChPara(ch).iBatSize = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iBatSize
                wkMuChPara(ch).iToolLock = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iToolLock
                wkMuChPara(ch).iStageStop = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iStageStop
                For i As Integer = 0 To 8                                          'ok-11MCH
                    wkMuChPara(ch).iResult(i) = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iResult(i)
                Next
                For i As Integer = 0 To 7
                    wkMuChPara(ch).iStageCh(i) = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iStageCh(i)
                    wkMuChPara(ch).iStageTrq(i) = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iStageTrq(i)
                Next
                wkMuChPara(ch).iDataOut = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iDataOut
                wkMuChPara(ch).iLoggerProhibitDataOut = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iLoggerProhibitDataOut
            Next

            ' Localized captions come from the database as rows of control name and text. Controls
            ' are searched recursively, and a row naming the form itself sets the title.
            cn = ModelDataBase.GetInstance()
            ds = cn.selectFormComponentName(Me.Name, gLang)

            If ds.Tables(0).Rows.Count > 0 Then
                For ctl As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    c = Me.Controls.Find(ds.Tables(0).Rows(ctl).Item(0).ToString, True)
                    If c.Length > 0 Then
                        c(0).Text = DirectCast(ds.Tables(0).Rows(ctl).Item(1), String)
                    Else
                        If ds.Tables(0).Rows(ctl).Item(0).ToString = Me.Name Then
                            Me.Text = DirectCast(ds.Tables(0).Rows(ctl).Item(1), String)
                        End If
                    End If
                Next
            End If

            '----
            '初期値取得
            hd2 = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_Button")
            strTrqCurve = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_TrqCurve")
            strChCombo = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_Ch_Combo")
            strResultEor = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_Result")  '2010/07/27
            'コントローラタイプを見てポカヨケテーブル選択
            If (gl_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess) AndAlso (Not gl_System.Project(PIdx).IsFieldBusAvailable) Then
                ' The cordless combo list is used only for a Handy2000CordLess controller without
                ' field bus.
                hd3_a = ConstantDataReadDBComboData("Pokayoke_ComboList_Cordless")
            Else
                hd3_a = ConstantDataReadDBComboData("Pokayoke_ComboList")
            End If
            lgKensaErrMsg = ConstandDataReadDB("frmMultiChannelParameterSetup_Check_Err_Msg")

            'コントロール作成初期値設定
            For i As Integer = 0 To styleNormal_7Result.Length - 1          '2010/08/07mod -1
                ' styleNormal_7Result has 100 elements, so indexes 0..99 each get their own clone
                ' of StyleComboResultProgram.
                styleNormal_7Result(i) = CType(FpSpread.NamedStyles.Find("StyleComboResultProgram").Clone(), FarPoint.Win.Spread.StyleInfo)
            Next

        ElseIf iDispType = DispType.CallUpdate Then
            ' Partial refresh: the sheet is pulled into the work arrays first, so unsaved edits
            ' are kept in the redraw.
            CopyWorkData()                      'ロード後,お手入報リフレッシュされている場合、複写ワークを更新

            'マルチCHワーク参照用ch loop
            For ch As Integer = 0 To 98
                ' Channels inactive in both the work copy and the spindle take the spindle's use
                ' flag again.
                If (wkMuChPara(ch).iChannel = gl_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel) AndAlso _
                    (wkMuChPara(ch).iChannel = 0) Then                                       '表示chが非表示chの場合
                    wkChUse(ch) = gl_System.Project(PIdx).Spindle(SIdx).ChUse(ch)
                End If
            Next
        End If

        'コンボ初期設定
        alProgramListData = New ArrayList
        alProgramList = New ArrayList

        ' Button using style
        si = FpSpread.NamedStyles.Find("StyleBotton")
        ' The cell type objects fetched from named styles are changed in place, so their texts and
        ' lists are set on the named styles themselves.
        btn = CType(si.CellType, ButtonCellType)
        btn.Text = hd2(0)

        'batch count comboltem style
        '==================================================================================
        si = FpSpread.NamedStyles.Find("StyleComboBatchCount")
        cmb = CType(si.CellType, ComboBoxCellType)
        Dim row As Integer
        ' Each entry is a String array; element 1 becomes the item text and element 2 its stored
        ' value.
        For row = 0 To hd3_a.Count - 1
            Dim strItem As String() = CType(hd3_a(row), String())
            alProgramList.Add(strItem(1))
            alProgramListData.Add(strItem(2))
        Next

        cmb.Items = CType(alProgramList.ToArray(GetType(String)), String())
        cmb.ItemData = CType(alProgramListData.ToArray(GetType(String)), String())    'ok-11MCH
        alProgramListData.Clear()
        alProgramList.Clear()

        '==================================================================================
        'count method comboltem style
        styleCopy = spdStyleModel.GetDirectInfo(rowName.CountMethod, SHEET_ST_COL, Nothing)
        ' The count method combo lives in the direct style of the template cell (CountMethod,
        ' column 3). Other channels get it through styleNormal(CountMethod), which is cloned from
        ' column 3 below, so this has to be set first.
        cmb = CType(styleCopy.CellType, ComboBoxCellType)
        cmb.Items = _Control.COUNT_METHOD_UP_COMBDATA
        cmb.ItemData = _Control.COUNT_METHOD_UP_VALUE_COMBDATA
        styleCopy.CellType = cmb
        spdStyleModel.SetDirectInfo(rowName.CountMethod, SHEET_ST_COL, styleCopy)

        ' トルクカーブコンボボックス
        '==================================================================================
        si = FpSpread.NamedStyles.Find("StyleComboTrqCurve")
        cmb = CType(si.CellType, ComboBoxCellType)

        ' Torque curve values are the list positions as text: entry 0 stores '0', entry 1 stores
        ' '1', and so on.
        For row = 0 To strTrqCurve.Length - 1
            alProgramListData.Add(row.ToString)
            alProgramList.Add(strTrqCurve(row))
        Next

        cmb.Items = CType(alProgramList.ToArray(GetType(String)), String())
        cmb.ItemData = CType(alProgramListData.ToArray(GetType(String)), String())
        alProgramListData.Clear()
        alProgramList.Clear()

        si = FpSpread.NamedStyles.Find("StyleComboStageList")
        cmb = CType(si.CellType, ComboBoxCellType)
        alProgramListData.Add("0")
        alProgramList.Add(strChCombo(0))

        ' The stage channel list starts with '0', then adds every channel index whose
        ' GetMultiChName2 name is non-empty and whose out flag stays False, stored 1-based (index
        ' 2 stores '3').
        For row = 0 To wkChUse.Length - 1
            Dim Str As String
            Dim bFlag As Boolean = False
            Str = GetMultiChName2(PIdx, SIdx, CType(row, Integer), blnDummy, bFlag)
            If Str.Length > 0 And blnDummy = False Then
                alProgramListData.Add((row + 1).ToString)
                alProgramList.Add(Str)
            End If
        Next

        cmb.Items = CType(alProgramList.ToArray(GetType(String)), String())
        cmb.ItemData = CType(alProgramListData.ToArray(GetType(String)), String())
        alProgramListData.Clear()
        alProgramList.Clear()

        '初期設定
        For i As Integer = 0 To spdStyleModel.RowCount - 1 'ok-11MCH
            ' Row templates are cloned from column 3, channel 0's value column; the bold copy
            ' differs only in its font.
            styleNormal(i) = CType(spdStyleModel.GetCompositeInfo(i, 3, -1, Nothing).Clone(), StyleInfo)
            styleBold(i) = CType(spdStyleModel.GetCompositeInfo(i, 3, -1, Nothing).Clone(), StyleInfo)

            '太字用フォントのセット
            f = New Font(styleBold(i).Font.FontFamily, styleBold(i).Font.Size, FontStyle.Bold)
            styleBold(i).Font = f
        Next

        '太字用フォントのセット：T.Curve
        styleNormal_TrqCurve = CType(spdStyleModel.GetCompositeInfo(rowName.SL_1, SHEET_ST_COL + 1, -1, Nothing).Clone(), StyleInfo)
        ' Torque curve templates come from the first stage row of column 4.
        styleBold_TrqCurve = CType(spdStyleModel.GetCompositeInfo(rowName.SL_1, SHEET_ST_COL + 1, -1, Nothing).Clone(), StyleInfo)

        f = New Font(styleBold_TrqCurve.Font.FontFamily, styleBold_TrqCurve.Font.Size, FontStyle.Bold)
        styleBold_TrqCurve.Font = f

        'マシン
        If gl_System.Project(PIdx).Spindle(SIdx).Type = 1 Then
            ' The title suffix is the code address with '(MAS)' when the spindle Type is 1 and
            ' '(LOC)' otherwise, inside '[project name - ...]'.
            MachineName = gl_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString() + "(MAS)"
        Else
            MachineName = gl_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString() + "(LOC)"
        End If
        Me.Text = Me.Text + "[" + gl_System.Project(PIdx).Name + " - " + MachineName + "]"

        Me.Icon = gl_TabCtrl(gl_System.Project(PIdx).TabCtrlNo).TabPageIcon                       ' Iconセット

        ' Marks the form as open for this spindle; FormClosing clears it.
        gl_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Flag = True

        If iDispType = DispType.LoadForm Then

            ' Every channel column starts hidden. chDisp then shows only active channels, and a
            ' hidden active column is what makes chDisp style and fill it.
            For col = SHEET_ST_COL To spdAxisModelCol.Count - 1
                spdAxisModelCol.SetVisible(col, False)
            Next

            'コントローラタイプを見て動作設定を非表示
            If gl_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
                ' The last result row is hidden for the cordless controller type.
                FpSpread_Sheet1.Rows(rowName.EOR9_Stat).Visible = False
            End If

            ' The first display uses the spindle data; the CallUpdate branch uses the work copy
            ' holding the user's edits.
            chDisp(gl_System.Project(PIdx).Spindle(SIdx).MuChPara, gl_System.Project(PIdx).Spindle(SIdx).ProgPara, Nothing)

        ElseIf iDispType = DispType.CallUpdate Then
            chDisp(wkMuChPara, gl_System.Project(PIdx).Spindle(SIdx).ProgPara, Nothing)
        End If

        If iDispType = DispType.LoadForm Then
            gFrmPosSize(Me, 0, 0, -1)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        GL_Wait = 0

        '  Verify Data Check/////////////////////////////////////////////////////////////////////////////////
        If gl_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag = True AndAlso gVerifycnt(PIdx) > 0 Then
            ' Verify highlighting: records whose kind, spindle and channel match get their cell
            ' painted yellow. The kind text is read from the database for kind 7, with this text
            ' as fallback.
            Dim mModeName As String = "MultiChannel Parameter" '2010/11/23'
            Dim cn1 As ModelDataBase
            Dim ds1 As DataSet
            cn1 = ModelDataBase.GetInstance()
            ds1 = cn1.selectVerifyData("Kind", "7", gLang)
            If ds1.Tables(0).Rows.Count > 0 Then
                mModeName = DirectCast(ds1.Tables(0).Rows(0).Item(0), String)
            End If

            ' intMulCh1 gathers the 1-based numbers of channels in use, packed from index 0, and p
            ' counts them.
            Dim intMulCh1() As Integer = New Integer(99) {}
            Dim p As Integer = 0
            For i As Integer = 0 To 99
                If wkChUse(i) = 1 Then
                    intMulCh1(p) = i + 1
                    p = p + 1
                End If
            Next

            For i As Integer = 0 To gVerifycnt(PIdx) - 1

                If Trim(gVerify(PIdx).gVerifyDt(i).Kind) = mModeName Then
                    If gVerify(PIdx).gVerifyDt(i).Spd = (SIdx + 1).ToString Then
                        For j As Integer = 0 To p - 1
                            If gVerify(PIdx).gVerifyDt(i).Ch = intMulCh1(j).ToString Then
                                ' Column for channel n is 1 + 2n, which equals SHEET_ST_COL + 2 ×
                                ' (n - 1), so CH 5 gives 11. A 'TRQ CURVE' record moves one column
                                ' right.
                                col = CInt(1 + intMulCh1(j) * 2)
                                ' Val turns a non-numeric row into 0, and negative rows are
                                ' skipped.
                                sr = CInt(Val(gVerify(PIdx).gVerifyDt(i).Row))
                                If (sr >= 0) Then
                                    If gVerify(PIdx).gVerifyDt(i).Set2.Trim = "TRQ CURVE" Then
                                        col = col + 1
                                    End If
                                    FpSpread_Sheet1.Cells(sr, col).BackColor = System.Drawing.Color.Yellow
                                End If
                            End If
                        Next

                    End If
                End If
            Next
        End If
        '//////////////////////////////////////////////////////////////////////////////////////////////////////
        If iDispType = DispType.LoadForm Then
            ' Second pass over the work copy. Active columns are already visible, so only CH
            ' numbers are rewritten and inactive columns hidden.
            FpSpread.SuspendLayout()
            chDisp(wkMuChPara, gl_System.Project(PIdx).Spindle(SIdx).ProgPara, Nothing)
            FpSpread.ResumeLayout(True)
        End If

        blProcessingFlag = False

        If iDispType = DispType.LoadForm Then
            ' The baseline is refreshed from the spindle only on a full load; a CallUpdate keeps
            ' the current baseline.
            For ch As Integer = 0 To 98         '2010/08/07mod99->ZeroStartArSize=100: 0:99
                MuChParaPrev(ch).Init()
                MuChParaPrev(ch).Update = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).Update
                MuChParaPrev(ch).iChannel = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iChannel

                MuChParaPrev(ch).iBatCount = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatCount
                MuChParaPrev(ch).iBatCountMethod = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatCountMethod
                MuChParaPrev(ch).iBatSize = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatSize
                MuChParaPrev(ch).iToolLock = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iToolLock
                MuChParaPrev(ch).iStageStop = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageStop
                For row = 0 To 8
                    MuChParaPrev(ch).iResult(row) = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iResult(row)
                Next
                For num As Integer = 0 To 7
                    MuChParaPrev(ch).iStageCh(num) = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageCh(num)
                    MuChParaPrev(ch).iStageTrq(num) = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageTrq(num)
                Next
                MuChParaPrev(ch).iDataOut = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iDataOut
                MuChParaPrev(ch).iLoggerProhibitDataOut = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iLoggerProhibitDataOut
            Next
        End If
        FpSpread.ResumeLayout(True)
    End Sub
    '****************************************************************
    '* 表示処理
    '****************************************************************
    Private Sub chDisp(ByRef MuCh() As STR_MUCHPARA, ByRef Prog As STR_PROGPARA, Optional ByVal copyCHUse() As frmVariousParameterCopy.selData = Nothing)
        ' Shows each channel's column pair according to wkChUse and MuCh.iChannel. With copyCHUse,
        ' it first gives every ByCopyTo target the source channel, which is the first CopyFrom
        ' entry or index 0 if there is none.
        Dim chIdx As Integer = 0

        '---------------------------------------------
        '複写処理　複写元ﾃﾞｰﾀをMuChに反映
        '---------------------------------------------
        If copyCHUse IsNot Nothing Then
            For ch As Integer = 0 To copyCHUse.Length - 1
                If copyCHUse(ch) = frmVariousParameterCopy.selData.CopyFrom Then
                    chIdx = ch
                    Exit For
                End If
            Next

            For ch As Integer = 0 To copyCHUse.Length - 1
                If copyCHUse(ch) = frmVariousParameterCopy.selData.ByCopyTo Then
                    wkChUse(ch) = 1
                    MuCh(ch).iChannel = 1
                    ' The target is marked in use in both flags and then receives the source
                    ' entry.
                    MuCh(ch) = MuCh(chIdx)
                End If
            Next
        End If

        'コントロール表示処理
        Dim col As Integer
        Dim colT As Integer

        For ch As Integer = 0 To 98
            col = SHEET_ST_COL + (ch * 2)
            ' A channel is drawn only when the work use flag and MuCh.iChannel are both 1; wkChUse
            ' is read even when MuCh is the spindle's array.
            If wkChUse(ch) = 1 And MuCh(ch).iChannel = 1 Then

                ' Only hidden columns are styled and filled, so visible columns keep the user's
                ' unsaved cell values.
                If spdAxisModelCol.GetVisible(col) = False Then
                    ' setSheetStyleCopy takes channel indexes, not columns, and uses channel 0's
                    ' pair as template.
                    setSheetStyleCopy(ch, chIdx <> 0, 0)    '列数ライン設定&style copy

                    'データセット
                    progparaPutSub(MuCh, Prog, ch)
                End If

                If copyCHUse IsNot Nothing Then         '複写対象データ全列設定
                    colT = SHEET_ST_COL + (chIdx * 2)
                    If copyCHUse(ch) = frmVariousParameterCopy.selData.ByCopyTo Then
                        ' Copies RowCount - 2 rows starting at MchName, two columns wide, from the
                        ' source pair, so names, parameters and torque curves all follow. With the
                        ' 28 rows of rowName, that is rows 2..27.
                        spdDataModel.Copy(rowName.MchName, colT, rowName.MchName, col, spdDataModel.RowCount - 2, 2)
                    End If
                End If

                'CH No.更新
                spdDataModel.SetValue(rowName.MchNo, col, (ch + 1).ToString)

            Else
                ' Inactive channels get both of their columns hidden.
                spdAxisModelCol.SetVisible(col, False)
                spdAxisModelCol.SetVisible(col + 1, False)
            End If

        Next
    End Sub
    '****************************************************************
    '* 表示処理(レイアウトのみ)
    '****************************************************************
    Private Sub setSheetStyleCopy(ByVal toCol As Integer, ByVal cpflag As Boolean, Optional ByVal fromCol As Integer = 0)
        ' toCol and fromCol are channel indexes mapped to columns, so index 4 becomes column 11.
        ' The target pair is styled from the template pair (default channel 0), then shown and
        ' sized like it.
        Dim colFrom As Integer
        Dim colTo As Integer

        colFrom = SHEET_ST_COL + (fromCol * 2)
        colTo = SHEET_ST_COL + (toCol * 2)

        ' Channel 0 is the template itself, so it, or a copy onto itself, is only shown and sized.
        If (toCol <> 0) AndAlso (fromCol <> toCol) Then

            'spread copy
            Dim w_styleinfo1, w_styleinfo2 As StyleInfo
            w_styleinfo1 = FpSpread.NamedStyles.Find("StyleComboStageList")
            w_styleinfo2 = FpSpread.NamedStyles.Find("StyleComboTrqCurve")
            ' Row -1 sets the stage and torque curve combos as column-level styles for the pair;
            ' the row styles set below take precedence on their rows.
            spdStyleModel.SetDirectInfo(-1, colTo, w_styleinfo1)
            spdStyleModel.SetDirectInfo(-1, colTo + 1, w_styleinfo2)

            ' A failed span copy is ignored so that styling continues.
            Try
                spdSpanModel.CopyColumns(colFrom, colTo, 2)
            Catch ex As Exception
            End Try

            spdStyleModel.SetDirectInfo(rowName.CopyBotton, colTo, styleNormal(rowName.CopyBotton))         'Copy Button
            spdStyleModel.SetDirectInfo(rowName.MchNo, colTo, styleNormal(rowName.MchNo))         'CH No.
            spdStyleModel.SetDirectInfo(rowName.MchName, colTo, styleNormal(rowName.MchName))         'CH Name"
            spdStyleModel.SetDirectInfo(rowName.BatchCount, colTo, styleNormal(rowName.BatchCount))       'Batch Ct.
            spdStyleModel.SetDirectInfo(rowName.CountMethod, colTo, styleNormal(rowName.CountMethod))     'Batch Mehhod
            spdStyleModel.SetDirectInfo(rowName.CountNo, colTo, styleNormal(rowName.CountNo))                'Ct NO
            spdStyleModel.SetDirectInfo(rowName.ToolLock, colTo, styleNormal(rowName.ToolLock))     'Tool Lock
            spdStyleModel.SetDirectInfo(rowName.StopBetweenStage, colTo, styleNormal(rowName.StopBetweenStage))        'Stop Between Stage

            '結果
            For row As Integer = rowName.EOR1_FTrq To rowName.EOR9_Stat               'ok-11MCH
                ' All nine result rows take the EOR1_FTrq template; sheetPSetResultCombobox then
                ' gives each cell its column's own combo.
                spdStyleModel.SetDirectInfo(row, colTo, styleNormal(rowName.EOR1_FTrq))
            Next

            ' Header cells copy the composite style of the template columns 3 and 4.
            spdStyleModel.SetDirectInfo(rowName.StageListHeader, colTo, spdStyleModel.GetCompositeInfo(rowName.StageListHeader, SHEET_ST_COL, -1, Nothing))
            spdStyleModel.SetDirectInfo(rowName.StageListHeader, colTo + 1, spdStyleModel.GetCompositeInfo(rowName.StageListHeader, SHEET_ST_COL + 1, -1, Nothing))

            '段取
            For row As Integer = rowName.SL_1 To rowName.SL_8
                ' All eight stage rows take the SL_1 template.
                spdStyleModel.SetDirectInfo(row, colTo, styleNormal(rowName.SL_1))
            Next
            spdStyleModel.SetDirectInfo(rowName.DataOut, colTo, styleNormal(rowName.DataOut))
            spdStyleModel.SetDirectInfo(rowName.LoggerProhibitDaatOut, colTo, styleNormal(rowName.LoggerProhibitDaatOut))
        End If

        'データ列表示
        spdAxisModelCol.SetVisible(colTo, True)
        ' Shown and sized like the template pair; chDisp relies on this visibility to tell that a
        ' channel has already been drawn.
        spdAxisModelCol.SetVisible(colTo + 1, True)

        'サイズ
        spdAxisModelCol.SetSize(colTo, spdAxisModelCol.GetSize(colFrom))
        spdAxisModelCol.SetSize(colTo + 1, spdAxisModelCol.GetSize(colFrom + 1))

    End Sub
    '****************************************************************
    '* Cancel後IDInfo関連先払出し用DummyIDInfoをVisibleにする
    '****************************************************************
    Private Sub ReUseChannelIdInfoCheck()
        ' Puts back every channel that an ID info area still uses but the work copy had removed.
        ' Its columns stay hidden while the work flags say in use, so the next chDisp finds a
        ' hidden active column and redraws it. OK, which reads visibility, then leaves the spindle
        ' entry active.
        Dim channel As Integer = 0

        For i As Integer = 0 To _Control.IDInfoAreaCount - 1
            channel = gl_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL - 1
            If (channel >= 0) AndAlso _
               (gl_System.Project(PIdx).Spindle(SIdx).MuChPara(channel).iChannel = 1) AndAlso _
               (gl_System.Project(PIdx).Spindle(SIdx).ChUse(channel) = 1) AndAlso (wkChUse(channel) = 0) Then
                spdAxisModelCol.SetVisible(SHEET_ST_COL + (channel * 2), False)
                spdAxisModelCol.SetVisible(SHEET_ST_COL + (channel * 2) + 1, False)
                wkChUse(channel) = 1
                wkMuChPara(channel).iChannel = 1
            End If
        Next
    End Sub

    '****************************************************************
    '* Cancel後Job関連先払出し用をVisibleにする
    '****************************************************************
    Private Sub ReUseChannelJobCheck()
        ' Same restoration for channels referenced by any of the 99 × 30 job steps.
        Dim channel As Integer = 0

        For i As Integer = 0 To 98
            For j As Integer = 0 To 29
                channel = gl_System.Project(PIdx).Spindle(SIdx).JobPara.Job(i).JobStep(j).JOB01_STEP01_CH - 1
                If (channel >= 0) AndAlso _
                   (gl_System.Project(PIdx).Spindle(SIdx).MuChPara(channel).iChannel = 1) AndAlso _
                   (gl_System.Project(PIdx).Spindle(SIdx).ChUse(channel) = 1) AndAlso (wkChUse(channel) = 0) Then
                    spdAxisModelCol.SetVisible((SHEET_ST_COL + (channel * 2)), False)
                    spdAxisModelCol.SetVisible((SHEET_ST_COL + (channel * 2) + 1), False)
                    wkChUse(channel) = 1
                    wkMuChPara(channel).iChannel = 1
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Bolds each cell of channel idx whose sheet value differs from the MuChParaPrev baseline; the
    ''' name is compared with the spindle's ProgParaPrev name instead. With targetRow -1 every row
    ''' is updated, otherwise only that row. For example, BatchCount 10 against a baseline of 5
    ''' makes row 3 bold.
    ''' </summary>
    Private Sub DispChangeDataFont(ByVal targetRow As Integer, ByVal idx As Integer)
        Dim col As Integer
        col = SHEET_ST_COL + (idx * 2)

        ChangeFontStyle(targetRow, col, rowName.MchName, IIf(spdDataModel.GetValue(rowName.MchName, col) = gl_System.Project(PIdx).Spindle(SIdx).ProgParaPrev.CH(idx).CH01_CHANNEL_NAME, False, True), Nothing)
        ChangeFontStyle(targetRow, col, rowName.BatchCount, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.BatchCount, col))) = MuChParaPrev(idx).iBatCount, False, True), Nothing)
        ChangeFontStyle(targetRow, col, rowName.CountMethod, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.CountMethod, col))) = MuChParaPrev(idx).iBatCountMethod, False, True), Nothing)
        ChangeFontStyle(targetRow, col, rowName.CountNo, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.CountNo, col))) = MuChParaPrev(idx).iBatSize, False, True), Nothing)
        ChangeFontStyle(targetRow, col, rowName.ToolLock, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.ToolLock, col))) = MuChParaPrev(idx).iToolLock, False, True), Nothing)
        ChangeFontStyle(targetRow, col, rowName.StopBetweenStage, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.StopBetweenStage, col))) = MuChParaPrev(idx).iStageStop, False, True), Nothing)
        ChangeFontStyle(targetRow, col, rowName.DataOut, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.DataOut, col))) = MuChParaPrev(idx).iDataOut, False, True), Nothing)
        ChangeFontStyle(targetRow, col, rowName.LoggerProhibitDaatOut, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.LoggerProhibitDaatOut, col))) = MuChParaPrev(idx).iLoggerProhibitDataOut, False, True), Nothing)
        'Result EOR
        For row As Integer = 8 To 16                                                                            'ok-11MCH
            ' Rows 8..16 are the result rows, and row r compares with iResult(r - 8).
            ChangeFontStyle(targetRow, col, row, IIf(Integer.Parse(CStr(spdDataModel.GetValue(row, col))) = MuChParaPrev(idx).iResult(row - 8), False, True), Nothing)
        Next
        'Stage
        For n As Integer = 0 To 7                                                                         'ok-11MCH
            ' Stage channel cells use the row templates, while torque curve cells in col + 1 use
            ' their own templates from column 4.
            ChangeFontStyle(targetRow, col, rowName.SL_1 + n, IIf(Integer.Parse(CStr(spdDataModel.GetValue(rowName.SL_1 + n, col))) = MuChParaPrev(idx).iStageCh(n), False, True), Nothing)
            'Trq curve
            If Integer.Parse(CStr(spdDataModel.GetValue(rowName.SL_1 + n, col + 1))) = Integer.Parse(CStr(MuChParaPrev(idx).iStageTrq(n))) Then
                ChangeFontStyle(targetRow, col + 1, rowName.SL_1 + n, False, styleNormal_TrqCurve)
            Else
                ChangeFontStyle(targetRow, col + 1, rowName.SL_1 + n, True, styleBold_TrqCurve)
            End If
        Next n

    End Sub
    '******************************************************************************************
    '*機能:　変更部の文字太字表示処理
    '*引数:　(IN)targetRow 変更行（-1:all)
    '*
    '******************************************************************************************
    Private Sub ChangeFontStyle(ByVal targetRow As Integer, ByVal col As Integer, ByVal row As Integer, ByVal bBold As Boolean, Optional ByVal wkStyleInfo As StyleInfo = Nothing)
        ' Does nothing unless row equals targetRow or targetRow is negative. When a style is
        ' given, it is applied as is and bBold is ignored.
        Dim f As Font
        If (targetRow = row) Or (targetRow < 0) Then
            If wkStyleInfo Is Nothing Then
                If bBold = True Then
                    ' Result rows only get a new font. Their direct style holds this column's
                    ' result combo, and the row template carries the combo of whichever column was
                    ' built last, so replacing the whole style would show the wrong list.
                    If (rowName.EOR1_FTrq <= row) And (row <= rowName.EOR9_Stat) Then     'ok-11MCH
                        f = New Font(styleBold(row).Font.FontFamily, styleBold(row).Font.Size, FontStyle.Bold)
                        FpSpread_Sheet1.Cells(row, col).Font = f
                    Else
                        ' Other rows take the whole bold or normal row template, cell type
                        ' included.
                        spdStyleModel.SetDirectInfo(row, col, styleBold(row))
                    End If
                Else
                    If (rowName.EOR1_FTrq <= row) And (row <= rowName.EOR9_Stat) Then
                        f = New Font(styleNormal(row).Font.FontFamily, styleNormal(row).Font.Size, FontStyle.Regular)
                        FpSpread_Sheet1.Cells(row, col).Font = f
                    Else
                        spdStyleModel.SetDirectInfo(row, col, styleNormal(row))
                    End If
                End If
            Else
                spdStyleModel.SetDirectInfo(row, col, wkStyleInfo)                       'ok-11MCH
            End If
        End If
    End Sub

    Public Sub ReDrawAfterUpload()
        ' Reloads the MuChParaPrev baseline from the spindle and re-evaluates bold on all rows of
        ' every active channel, without touching cell values. The flag keeps CellChanged out while
        ' the styles change.
        blProcessingFlag = True
        FpSpread.SuspendLayout()

        For ch As Integer = 0 To 98

            MuChParaPrev(ch).Init()
            MuChParaPrev(ch).Update = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).Update
            MuChParaPrev(ch).iChannel = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iChannel

            MuChParaPrev(ch).iBatCount = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatCount
            MuChParaPrev(ch).iBatCountMethod = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatCountMethod
            MuChParaPrev(ch).iBatSize = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iBatSize
            MuChParaPrev(ch).iToolLock = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iToolLock
            MuChParaPrev(ch).iStageStop = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageStop
            For row As Integer = 0 To 8
                MuChParaPrev(ch).iResult(row) = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iResult(row)
            Next
            For num As Integer = 0 To 7
                MuChParaPrev(ch).iStageCh(num) = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageCh(num)
                MuChParaPrev(ch).iStageTrq(num) = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iStageTrq(num)
            Next
            MuChParaPrev(ch).iDataOut = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iDataOut
            MuChParaPrev(ch).iLoggerProhibitDataOut = gl_System.Project(PIdx).Spindle(SIdx).MuChParaPrev(ch).iLoggerProhibitDataOut
        Next
        For ch As Integer = 0 To 98

            If wkChUse(ch) = 1 And wkMuChPara(ch).iChannel = 1 Then
                DispChangeDataFont(-1, ch)
            End If
        Next
        FpSpread.ResumeLayout(True)
        blProcessingFlag = False
    End Sub

    Private Sub FpSpread_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread.Enter
        Dim frm As Form

        ' When the grid gets focus, the form hosting it is activated.
        frm = Me.FpSpread.FindForm

        frm.Activate()
    End Sub
End Class
