''' <summary>
''' Collects the settings for a new project: name, controller type, tool model, unit, spindle count,
''' a coordinate name per spindle, and the trace-arm and socket-tray options. Choosing a controller
''' rebuilds the tool list, filtered by controller and by the program version. The tool, trace-arm
''' and socket-tray choices together decide whether the single/multi spindle controls may change;
''' when they may not, single spindle is forced. The spindle choice and count size the name grid
''' through SheetInit, and OK validates the inputs, copies them into the public fields and sets
''' DialogResult to OK. The selection handlers return at once while blProcessingFlag is True, which
''' it is from construction.
''' </summary>
Public Class frmProjectNew
    Public ProjectName As String
    Public CName() As String
    ''' <summary>
    ''' Set on OK from clone() of the GL_ToolModel entry whose index is the chosen tool's value.
    ''' </summary>
    Public iToolModel As MdlHNRHeader.STR_TOOLMODEL
    ''' <summary>
    ''' Holds the index of the chosen ComboBoxUnit item, not its text.
    ''' </summary>
    Public Unit As Integer
    ''' <summary>
    ''' Set to 1 for single spindle, otherwise to the numeric value of the count combo's text.
    ''' </summary>
    Public SpindleCnt As Integer
    Public bTraceArm As Boolean
    Public bSocketTray As Boolean
    ''' <summary>
    ''' Assigned before the name checks, so it and ProjectName can change even when OK is then
    ''' refused.
    ''' </summary>
    Public intControllerType As Integer
    Dim hd_a As New ArrayList

    Private _fm As clsFormOption

    ' 2010.07.21 V2.00(Spread_S)
    Private spdDataModelSheet As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    ''' <summary>
    ''' Starts True and holds back the selection handlers; the two checkbox handlers do not test it.
    ''' </summary>
    Private blProcessingFlag As Boolean = True

    Public Sub New()
        InitializeComponent()
        ' Load is wired here by AddHandler rather than by a Handles clause.
        AddHandler Load, AddressOf frmProjectNew_Load
    End Sub

    ''' <summary>
    ''' A Handy2000 controller clears and disables the socket tray. That fires
    ''' ChkBoxSocketTray_CheckedChanged, which unlocks the spindle controls if trace arm is also
    ''' off.
    ''' </summary>
    Private Sub cmbController_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbController.SelectedIndexChanged

        If blProcessingFlag = True Then Exit Sub

        Dim iCntTp As Integer
        ' A value of -1 matches no Case in MakeToolComboBox, so no model is dropped by the
        ' controller filter there.
        If Integer.TryParse(cmbController.SelectedValue.ToString, iCntTp) = False Then iCntTp = -1
        Me.MakeToolComboBox(CType(iCntTp, MdlHNRHeader.Enum_ControllerType))

        If iCntTp = MdlHNRHeader.Enum_ControllerType.Handy2000 Then
            ChkBoxSocketTray.Checked = False
            ChkBoxSocketTray.Enabled = False
        Else
            ChkBoxSocketTray.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' SheetInit takes its row count from the radio buttons and the count combo, so the grid
    ''' follows the current controls.
    ''' </summary>
    Private Sub RadioButtonType01_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonType01.CheckedChanged
        If blProcessingFlag = True Then Exit Sub
        If RadioButtonType01.Checked = True Then
            Me.ComboBoxNumber.Enabled = False
            'Spindle Init
            Call SheetInit(0)
        Else
            Me.ComboBoxNumber.Enabled = True
            'Spindle Init
            If Me.ComboBoxNumber.SelectedIndex >= 0 Then
                Call SheetInit(Me.ComboBoxNumber.SelectedIndex + 1)
            End If
        End If
    End Sub

    Private Sub RadioButtonType02_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonType02.CheckedChanged
        If blProcessingFlag = True Then Exit Sub
        If RadioButtonType02.Checked = True Then
            ' Selecting index 0 first gives SheetInit an item to Integer.Parse; that change also
            ' fires the count handler, so the grid may be built twice.
            If Me.ComboBoxNumber.SelectedIndex < 0 Then
                Me.ComboBoxNumber.SelectedIndex = 0
            End If
            Call SheetInit(Me.ComboBoxNumber.SelectedIndex + 1)
        Else
            Call SheetInit(0)
        End If
    End Sub

    Private Sub ComboBoxNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxNumber.SelectedIndexChanged
        If blProcessingFlag = True Then Exit Sub
        Call SheetInit(Me.ComboBoxNumber.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Each missing required choice shows message 3 and returns without a DialogResult, leaving the
    ''' dialog open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If Me.TextBoxProName.Text = "" Then
            Call gMsgOut(3, "")
            Exit Sub
        End If
        If Me.ComboBoxTool.SelectedIndex = -1 Then
            Call gMsgOut(3, "")
            Exit Sub
        End If
        If Me.ComboBoxUnit.SelectedIndex = -1 Then
            Call gMsgOut(3, "")
            Exit Sub
        End If
        If RadioButtonType01.Checked = False Then
            If ComboBoxNumber.SelectedIndex = -1 Then
                Call gMsgOut(3, "")
                Exit Sub
            End If
        End If
        If Me.cmbController.SelectedIndex = -1 Then
            Call gMsgOut(3, "")
            Exit Sub
        Else
            ' SelectedValue is assigned to an Integer through implicit conversion.
            intControllerType = Me.cmbController.SelectedValue
        End If

        ProjectName = Me.TextBoxProName.Text

        '2010.09.09 座標名称に漢字禁止対応
        If RadioButtonType01.Checked = True Then
            Dim name As String
            name = spdDataModelSheet.GetValue(0, 1)
            If name Is Nothing Then
                name = ""
            End If
            If MdlHNRCommon.checkKanji(spdDataModelSheet.GetValue(0, 1)) = False Then
                Call gMsgOut(141, "")
                Exit Sub
            End If

            CName(0) = name.Trim()
        Else

            ' In multi-spindle mode a failing kanji check on any row aborts OK, even after earlier
            ' rows were written to CName.
            For i As Integer = 0 To ComboBoxNumber.SelectedIndex + 1
                Dim name As String
                name = spdDataModelSheet.GetValue(i, 1)
                If name Is Nothing Then
                    name = ""
                End If
                If MdlHNRCommon.checkKanji(name) = False Then
                    Call gMsgOut(141, "")
                    Exit Sub
                End If

                ' A Nothing cell leaves CName(i) as it was, rather than setting it to an empty
                ' string.
                If IsNothing(spdDataModelSheet.GetValue(i, 1)) = True Then
                Else
                    CName(i) = spdDataModelSheet.GetValue(i, 1).Trim()
                End If
            Next

        End If
        Unit = Me.ComboBoxUnit.SelectedIndex

        ' SelectedValue is the Index column, the position of the model in GL_ToolModel, held as
        ' text.
        iToolModel = MdlHNRHeader.GL_ToolModel(ComboBoxTool.SelectedValue).clone()

        If RadioButtonType01.Checked = True Then
            SpindleCnt = 1
        Else
            ' Val turns the count text into a number, for example "4" gives 4.
            SpindleCnt = Val(Me.ComboBoxNumber.Text)
        End If

        If CheckBoxTraceArm.Checked = True Then
            bTraceArm = True
        Else
            bTraceArm = False
        End If

        '#2842 L2183 START
        If ChkBoxSocketTray.Checked = True Then
            bSocketTray = True
        Else
            bSocketTray = False
        End If
        '#2842 L2183 END

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Every name cell is cleared, so names typed earlier are lost. For three rows the labels are
    ''' MASTER, LOCAL SPD2 and LOCAL SPD3.
    ''' </summary>
    Private Sub SheetInit(ByVal iSpindle As Integer)
        Dim iSprCount As Integer

        Me.FpSpread.SuspendLayout()
        If RadioButtonType01.Checked = True Then
            iSprCount = 1
        Else
            ' Integer.Parse throws if no count item is selected.
            iSprCount = Integer.Parse(Me.ComboBoxNumber.SelectedItem)
        End If

        Dim iCnt As Integer

        Me.spdDataModelSheet.RowCount = iSprCount
        For iCnt = 0 To Me.spdDataModelSheet.RowCount - 1
            If iCnt = 0 Then
                Me.spdDataModelSheet.SetValue(iCnt, 0, "MASTER")
            Else
                Me.spdDataModelSheet.SetValue(iCnt, 0, "LOCAL SPD" & (iCnt + 1).ToString)
            End If
            Me.spdDataModelSheet.SetValue(iCnt, 1, "")
        Next iCnt

        Me.FpSpread.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' Either option locks single spindle, and the controls unlock only once both are cleared.
    ''' </summary>
    Private Sub CheckBoxTraceArm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTraceArm.CheckedChanged
        If Me.CheckBoxTraceArm.Checked Then
            EnableChangeMultiSpindle(False)
        Else
            '#2842 L2183 START
            If Not Me.ChkBoxSocketTray.Checked Then
                EnableChangeMultiSpindle(True)
            End If
            '#2842 L2183 END
        End If
    End Sub

    '#2842 L2183 START
    Private Sub ChkBoxSocketTray_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBoxSocketTray.CheckedChanged
        If Me.ChkBoxSocketTray.Checked Then
            EnableChangeMultiSpindle(False)
        Else
            If Not Me.CheckBoxTraceArm.Checked Then
                EnableChangeMultiSpindle(True)
            End If
        End If
    End Sub
    '#2842 L2183 END

    Private Sub ComboBoxTool_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTool.SelectedIndexChanged
        If blProcessingFlag = True Then Exit Sub

        ' A model usable by the cordless controller disables and clears trace arm and locks single
        ' spindle; otherwise the lock follows the two checkboxes.
        If MdlHNRHeader.GL_ToolModel(ComboBoxTool.SelectedValue).blUsedByCordless = False Then
            Me.Panel_TraceArm.Enabled = True
            EnableChangeMultiSpindle(Not (Me.CheckBoxTraceArm.Checked Or Me.ChkBoxSocketTray.Checked))
        Else
            Me.Panel_TraceArm.Enabled = False
            ' Unchecking fires CheckBoxTraceArm_CheckedChanged first, but the next call locks the
            ' spindle controls whatever that handler did.
            Me.CheckBoxTraceArm.Checked = False
            EnableChangeMultiSpindle(False)
        End If
    End Sub

    ''' <summary>
    ''' 単/多軸　選択コンボをEnable/Disableにする(Enable時は、保持している値にて更新)
    ''' </summary>
    ''' <param name="Enabled"></param>
    ''' <remarks></remarks>
    Private Sub EnableChangeMultiSpindle(ByVal Enabled As Boolean)
        ' Checking RadioButtonType01 here fires its handler, which resets the grid to one row
        ' unless blProcessingFlag is set. Unlocking keeps the current radio choice.
        If Enabled = False Then
            Me.RadioButtonType01.Checked = True
            Me.RadioButtonType01.Enabled = False
            Me.RadioButtonType02.Enabled = False
            Me.ComboBoxNumber.Enabled = False
        Else
            Me.RadioButtonType01.Enabled = True
            Me.RadioButtonType02.Enabled = True
            If Me.RadioButtonType01.Checked = True Then
                Me.ComboBoxNumber.Enabled = False
            Else
                Me.ComboBoxNumber.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tool list from GL_ToolModel, keeping the previously chosen model if it still
    ''' fits, or else the first model listed.
    ''' </summary>
    Private Sub MakeToolComboBox(ByVal ControllerType As MdlHNRHeader.Enum_ControllerType)
        Dim blAdd As Boolean
        Dim bufData As Integer
        Dim nowIdx As Integer = -1

        ' When nothing is selected or the value is not numeric, bufData stays 0.
        Integer.TryParse(Me.ComboBoxTool.SelectedValue, bufData)
        ' The old binding is dropped before the new table is built and bound.
        Me.ComboBoxTool.DataSource = Nothing

        'データ接続用DataTableオブジェクト作成
        Dim table As New DataTable()

        'DataTableオブジェクトにフィールドを追加
        table.Columns.Add("Index")
        table.Columns.Add("Model")

        '現在のHnr2kのバージョンに合う機種のみを表示の対象にする
        Dim nowVersion As Double = Double.Parse(String.Format("{0:00}.{1:00}{2:00}", MdlHNRHeader.CONST_MAJOR, MdlHNRHeader.CONST_MINOR, MdlHNRHeader.CONST_BUILD))

        For idx As Integer = 0 To MdlHNRHeader.GL_ToolModelCnt - 1
            blAdd = True

            '対象の機種にController種別が含まれているかをチェック
            Select Case ControllerType
                Case MdlHNRHeader.Enum_ControllerType.Handy2000
                    blAdd = MdlHNRHeader.GL_ToolModel(idx).blUsedByNormal
                Case MdlHNRHeader.Enum_ControllerType.Handy2000Lite
                    blAdd = MdlHNRHeader.GL_ToolModel(idx).blUsedByLite
                Case MdlHNRHeader.Enum_ControllerType.Handy2000CordLess
                    blAdd = MdlHNRHeader.GL_ToolModel(idx).blUsedByCordless
            End Select

            If blAdd = True Then
                'validationチェック(dblVerFromが0の場合は 移行方法が不明なモデルなので対象外)
                If MdlHNRHeader.GL_ToolModel(idx).dblVerFrom <> 0 Then
                    ' Both bounds are inclusive: a model with the range 2.0 to 3.0 is listed for
                    ' 2.0005.
                    If nowVersion < MdlHNRHeader.GL_ToolModel(idx).dblVerFrom Or _
                        nowVersion > MdlHNRHeader.GL_ToolModel(idx).dblVerTo Then
                        blAdd = False
                    End If
                End If

                If blAdd = True Then
                    Dim drn As DataRow

                    'レコードを表すDataRowオブジェクトを取得
                    drn = table.NewRow()

                    'プロパティにデータを設定
                    drn("Index") = idx
                    drn("Model") = MdlHNRHeader.GL_ToolModel(idx).strModel

                    'DataTableオブジェクトにDataRowを追加
                    table.Rows.Add(drn)

                    ' Example: if models 2, 5 and 7 are listed and 5 was chosen before, nowIdx
                    ' becomes 2, then 5, and stays 5 for model 7.
                    If nowIdx = -1 OrElse bufData = idx Then
                        nowIdx = idx
                    End If
                End If
            End If
        Next
        'DataTableでAcceptChangesメソッドを呼び出す
        table.AcceptChanges()

        ' DisplayMember and ValueMember are set after DataSource, so the list shows Model names
        ' and SelectedValue yields Index text.
        Me.ComboBoxTool.DataSource = table
        Me.ComboBoxTool.DisplayMember = "Model"
        Me.ComboBoxTool.ValueMember = "Index"
        ' Stays -1 with no selection when no model fits, so OK is refused until a controller with
        ' models is chosen.
        ' The Index column holds text, so the value looked for is text as well
        Me.ComboBoxTool.SelectedValue = nowIdx.ToString
    End Sub
End Class
