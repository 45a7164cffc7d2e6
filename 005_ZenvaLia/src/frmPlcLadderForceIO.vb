' Lets the user force PLC I/O signals on or off from a spread grid, and passes each request to a
' parent ladder form by setting its IoSignalRegAdr and IoSignalOnOff properties. AddItem adds rows
' keyed by a register address held in the column 0 cell tag, and a timer repaints each row's
' button from the parent's status lookup. The NG and OK radio buttons turn forcing off or on, and
' they lock or unlock the ON/OFF column to match. No request reaches the parent until AddItem has
' stored it.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Public Class frmPlcLadderForceIO
  Public PIdx As Integer
  Public SIdx As Integer

  Private OnColor As Color
  Private OffColor As Color

  Private _fm As clsFormOption
  Private PlcLadderForm As frmPlcLadder

  Public Sub New()
    InitializeComponent()
    AddHandler Me.Load, AddressOf frmPlcLadderForceIO_Load
  End Sub

#Region "ご外部書き込み処理"
  ''' <summary>
  ''' The first caller becomes the parent, and later parent arguments are ignored. The loop bound is
  ''' read once, so growing RowCount on the last pass does not extend the loop. With three rows all
  ''' holding other addresses, the last pass makes RowCount 4 and the loop ends with Row = 3, the
  ''' new empty row. With no rows the loop never runs, Row stays 0, and the guard below creates that
  ''' row.
  ''' </summary>
  Public Sub AddItem(ByVal parent As frmPlcLadder, ByVal ioName As String, ByVal regAdr As String)

    If Me.PlcLadderForm Is Nothing Then
      Me.PlcLadderForm = parent
    End If

    Dim bAdd As Boolean
    Dim Row As Integer

    With Me.FpSpreadOnOff
      Dim dataModel As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel)
      .FpSpread.SuspendLayout()

      Row = 0
      ' 追加行の決定処理
      For Row = 0 To .RowCount - 1
        If .Cells(Row, 0).Tag = regAdr Then Exit For                    '同じ行があれば、その行に追加
        If String.IsNullOrEmpty(.Cells(Row, 0).Tag) Then Exit For       '空き行があれば、その行に追加
        If Row >= .RowCount - 1 Then .RowCount += 1                     '末尾まで達していれば、新規追加
      Next

      ' 予備策
      If .RowCount = 0 Then .RowCount += 1

      '空き行があればそこに追加、なければ最終行に追加   　
      If String.IsNullOrEmpty(.Cells(Row, 0).Tag) Then
        ' Only an empty row is filled, so an address that already has a row leaves the grid
        ' unchanged.
        dataModel.SetValue(Row, 0, ioName)
        dataModel.SetTag(Row, 0, regAdr)

        .Cells(Row, 1, Row, 2).CanFocus = True
        .Cells(Row, 1, Row, 2).Locked = False
        ' While forcing is disabled, the ON/OFF button is locked but the delete button stays
        ' usable.
        If Me.RadioButtonNG.Checked Then .Cells(Row, 1).Locked = True

      End If
      .FpSpread.ResumeLayout(True)
    End With

  End Sub
#End Region

#Region "フォームイベント"

  '**************************************************************
  '*  機能      : フォームクローズイベント
  '**************************************************************
  Private Sub frmPlcLadderForceIO_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    '　メッセージ表示フォームをクローズする時、タイマーを停止する。
    Me.TimerMoni.Stop()

    gFrmPosSize(Me, EpFormPosSize.epFsSave, 0, -1) '　位置保存
  End Sub

#End Region

#Region "ボタンイベント"

  '**************************************************************
  '*  機能      : 閉じるクリックイベント
  '**************************************************************
  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    ' Selecting NG first releases every forced signal before hiding. The form is hidden, not
    ' closed, so its rows and parent are kept for the next AddItem.
    Me.RadioButtonNG.PerformClick()
    Me.Hide()
  End Sub

  '**************************************************************
  '*  機能      : ON/OFF選択イベント
  '**************************************************************
  Private Sub FpSpread_OnOff_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread_OnOff.ButtonClicked
    Dim Row, Col As Integer

    Row = e.Row
    Col = e.Column

    With Me.FpSpreadOnOff
      .FpSpread.SuspendLayout()

      ' Column 1 is the ON/OFF button and column 2 removes the row.
      Select Case Col
        Case 1
          If Me.PlcLadderForm IsNot Nothing Then
            Me.PlcLadderForm.IoSignalRegAdr = .Cells(Row, 0).Tag                 ' アドレス
            Me.PlcLadderForm.IoSignalOnOff = IIf(.Cells(Row, Col).Value = 0, 2, 1) '1=ON/2=OFF
          End If

        Case 2
          ' While forcing is enabled, a row being removed first sends code 1 for its address, the
          ' same code disabling sends for every row. The row is removed in every case.
          If Me.PlcLadderForm IsNot Nothing AndAlso Me.RadioButtonOK.Checked AndAlso Not String.IsNullOrEmpty(.Cells(Row, 0).Tag) Then
            Me.PlcLadderForm.IoSignalRegAdr = .Cells(Row, 0).Tag
            Me.PlcLadderForm.IoSignalOnOff = 1
          End If
          .RemoveRows(Row, 1)

      End Select
      .FpSpread.ResumeLayout(True)
    End With

  End Sub

  ''' <summary>
  ''' Stops at the first tag that is Nothing or not exactly four characters long. This relies on
  ''' filled rows being contiguous from the top, which AddItem keeps by filling the first empty row.
  ''' </summary>
  Private Sub SheetOnOff_ShowStatus()
    Dim regAdr As String
    Dim Row As Integer
    Dim Status As Integer

    With Me.FpSpreadOnOff
      .FpSpread.SuspendLayout()

      For Row = 0 To .RowCount - 1
        regAdr = .Cells(Row, 0).Tag

        If regAdr Is Nothing Then Exit For
        If regAdr.Length <> 4 Then Exit For

        Status = 0
        If Me.PlcLadderForm IsNot Nothing Then
          Status = Me.PlcLadderForm.SheetTab2_GetStatusByAddr(regAdr)
        End If

        ' Status 1 shows as ON with button value 0. Every other status, including 0 when there is
        ' no parent, shows as OFF with value 1.
        Select Case Status
          Case 1
            .Cells(Row, 1).BackColor = OnColor
            .Cells(Row, 1).Value = 0 ' ON値に対するボタン状態の変換 
          Case Else
            .Cells(Row, 1).BackColor = OffColor
            .Cells(Row, 1).Value = 1 ' OFF値に対するボタン状態の変換
        End Select
      Next

      .FpSpread.ResumeLayout(True)
    End With

  End Sub


  ''' <summary>
  ''' Disabling sends code 1 for each row with a name, one row at a time, by overwriting the
  ''' parent's two properties in turn. It then locks or unlocks column 1.
  ''' </summary>
  Private Sub SheetOnOff_OnOffEnabled(ByVal Enable As Boolean)
    Dim Row As Integer
    Dim Col As Integer

    With Me.FpSpreadOnOff
      If Me.FpSpreadOnOff.FpSpread Is Nothing Then Exit Sub

      .FpSpread.SuspendLayout()

      '許可No.1
      '許可禁止を行った場合
      '*許可→禁止:すべてのON/OFFを"OFF"にする
      '*禁止→許可:すべてのON/OFFを"OFF"のままにする
      For Row = 0 To .RowCount - 1
        If .Cells(Row, 0).Text.Length > 0 Then
          If Enable = False Then
            Me.PlcLadderForm.IoSignalRegAdr = .Cells(Row, 0).Tag
            Me.PlcLadderForm.IoSignalOnOff = 1
          End If
        End If
      Next

      For Row = 0 To .RowCount - 1
        If .Cells(Row, 0).Text.Length > 0 Then
          .Cells(Row, 1).Locked = Not Enable
        End If
      Next

      .FpSpread.ResumeLayout(True)
    End With

  End Sub

  ''' <summary>
  ''' Polls the parent for the status shown on each row. The close handler stops this timer.
  ''' </summary>
  Private Sub TimerMoni_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMoni.Tick
    Me.SheetOnOff_ShowStatus()
  End Sub


#End Region

#Region "ラジオボタンイベント"
  ''' <summary>
  ''' Runs both on a direct click and when the OK handler reverts to NG.
  ''' </summary>
  Private Sub RadioButtonNG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonNG.CheckedChanged
    If Me.RadioButtonNG.Checked Then
      If Me.PlcLadderForm IsNot Nothing Then
        Me.PlcLadderForm.IoStopOnOff = 1
      End If
      Call Me.SheetOnOff_OnOffEnabled(False)
    End If
  End Sub

  Private Sub RadioButtonOK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOK.CheckedChanged
    If Me.RadioButtonOK.Checked Then
      ' Forcing is enabled only if the user answers Yes to the warning. Otherwise NG is selected
      ' again, which runs its handler and releases the rows.
      If ZenvaLia.gMsgOut(EpErrorNo.epWarning015, "") <> Windows.Forms.DialogResult.Yes Then
        Me.RadioButtonNG.Checked = True
        Exit Sub
      End If

      If Me.PlcLadderForm IsNot Nothing Then
        Me.PlcLadderForm.IoStopOnOff = 2
      End If
      Call Me.SheetOnOff_OnOffEnabled(True)
    End If
  End Sub
#End Region

#Region "その他のイベント"
  Private Sub FpSpread_OnOff_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread_OnOff.Enter
    Me.FpSpread_OnOff.FindForm.Activate()
  End Sub
#End Region

End Class
