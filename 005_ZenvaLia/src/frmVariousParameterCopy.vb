' Shows up to one hundred channels in a spread sheet, in blocks of twenty rows, so the user can
' tick the channels that receive the current channel's parameters. setSeetData fills one block: it
' names rows, greys out rows excluded by the mode's rules and highlights the source channel CHIdx.
' On execute, getSeetData reads the ticks back into selCopyCH block by block, and the source entry
' is then marked CopyFrom.
Option Explicit On

Public Class frmVariousParameterCopy
  Inherits System.Windows.Forms.Form

  Public Enum enmMode As Integer
    ProgramParameter = 0
    MultiChannelParameter = 1
    JobParameterSetup = 2
    TraceJobParameterSetup = 3
  End Enum
  Private Enum colName As Integer
    No
    Check
  End Enum
  Public Enum selData As Integer
    NoSelect
    ByCopyTo
    CopyFrom
  End Enum
  Public PIdx As Integer
  Public SIdx As Integer
  ''' <summary>
  ''' Result read after OK: index n holds the choice for channel n+1, since getSeetData fills from
  ''' index 0 and the source is stored at CHIdx-1.
  ''' </summary>
  Public selCopyCH(99) As selData
  Public CHIdx As Integer
  ''' <summary>
  ''' Indexed by channel number minus one; -1 greys the channel out in MultiChannelParameter mode.
  ''' </summary>
  Public UsedCH(99) As Integer
  Private nJobSelectCount As Integer = 0
  Private _fm As clsFormOption
  Private spdDataModelSheet As FarPoint.Win.Spread.Model.DefaultSheetDataModel
  Private spdStyleModelSheet As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
  Private spdDataModelHeader As FarPoint.Win.Spread.Model.DefaultSheetDataModel
  Const INT_END_NUM As Integer = 20

#Region " Windows フォーム デザイナで生成されたコード "

  Private myMode As enmMode

  Public Sub New(ByVal mode As enmMode)
    MyBase.New()

    myMode = mode
    'この呼び出しは Windows フォーム デザイナで必要です。
    InitializeComponent()

    AddHandler Me.Load, AddressOf frmJobParameterSetup1_Load
  End Sub

#End Region

  Private Sub setSeetData(ByVal intCorrectedRow As Integer, ByRef intNumber As Integer)

    Dim dskip As Boolean
    Dim strName As String
    Dim MCSkip As Boolean
    Dim MultiFlag As Boolean

    For i As Integer = 0 To (INT_END_NUM - 1)

      ' intNumber is a 1-based channel number shared by reference, so consecutive blocks continue
      ' the numbering; filling stops once it reaches 100.
      If intNumber >= 100 Then Exit For

      dskip = False
      MCSkip = False
      MultiFlag = False
      ' The number is written first and is replaced by the channel name only in the two parameter
      ' modes, and only when a name exists.
      Call spdDataModelSheet.SetValue(i + intCorrectedRow, CInt(colName.No), intNumber)
      strName = MdlHNRCommon.GetMultiChName(PIdx, SIdx, intNumber - 1, MCSkip, MultiFlag)

      If (myMode = enmMode.ProgramParameter Or myMode = enmMode.MultiChannelParameter) Then
        If strName.Length > 0 Then
          Call spdDataModelSheet.SetValue(i + intCorrectedRow, CInt(colName.No), strName)
        End If
      End If
      Call spdDataModelSheet.SetValue(i + intCorrectedRow, CInt(colName.Check), False)

      '----- 使用TR,LS,TG のチェックポイント -----
      If myMode = enmMode.ProgramParameter Then
        'プログラムパターン使用ポイント
        If MCSkip Then dskip = True
      End If


      '----- マルチチャネル使用ポイント -----
      If (myMode = enmMode.MultiChannelParameter) Then
        'マルチ使用のポイント
        If MCSkip = False Then
          ' In multichannel mode, a channel not flagged by MCSkip is disabled when it already has
          ' a name or is marked used.
          If strName.Length > 0 Or UsedCH(intNumber - 1) = -1 Then dskip = True
        End If

      End If
      If dskip = True Then
        Dim stl As FarPoint.Win.Spread.StyleInfo = FpSpread.NamedStyles.Find("DisabledText")
        spdStyleModelSheet.SetDirectInfo(i + intCorrectedRow, CInt(colName.No), stl)
        stl = FpSpread.NamedStyles.Find("DisabledCheck")
        spdStyleModelSheet.SetDirectInfo(i + intCorrectedRow, CInt(colName.Check), stl)
      End If

      ' Applied after the disabled style, so the source channel keeps the base look even if it
      ' also meets a skip rule.
      If intNumber = CHIdx Then
        Dim stl As FarPoint.Win.Spread.StyleInfo = FpSpread.NamedStyles.Find("BaseText")
        spdStyleModelSheet.SetDirectInfo(i + intCorrectedRow, CInt(colName.No), stl)
        stl = FpSpread.NamedStyles.Find("BaseCheck")
        spdStyleModelSheet.SetDirectInfo(i + intCorrectedRow, CInt(colName.Check), stl)
      End If

      intNumber += 1
    Next i
  End Sub

  Private Sub ButtonExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExec.Click

    Dim intTmp As Integer = 0

    ' Blocks start 21 rows apart, which is 20 data rows plus one separating row; intTmp carries
    ' the 0-based index through the five calls, covering 0 to 99.
    Call getSeetData(1, intTmp)
    Call getSeetData(22, intTmp)
    Call getSeetData(43, intTmp)
    Call getSeetData(64, intTmp)
    Call getSeetData(85, intTmp)

    ' Set after the reads, so the source is CopyFrom even if its own box was ticked.
    selCopyCH(CHIdx - 1) = selData.CopyFrom

    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub

  Private Sub getSeetData(ByVal intCorrectedRow As Integer, ByRef intNumber As Integer)

    For j As Integer = 0 To (INT_END_NUM - 1)

      ' Ticked rows become ByCopyTo and all others NoSelect.
      selCopyCH(intNumber) = CType(IIf(spdDataModelSheet.GetValue(j + intCorrectedRow, CInt(colName.Check)) = True, selData.ByCopyTo, selData.NoSelect), selData)

      intNumber += 1
    Next

  End Sub

End Class
