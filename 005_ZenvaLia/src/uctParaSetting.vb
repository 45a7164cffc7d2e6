' A one-cell spreadsheet editor, with a caption label and a unit label, that mirrors a value held
' in one or more cells of another sheet. Init or SetLinkObj stores the linked objects and copies
' the cell type, bounds and current value from the first linked Cell into the local cell. SetValue
' later checks input against those bounds before writing it back to the linked Cells. BefText
' holds the last accepted value; it is used to restore out-of-range input and as the fallback for
' Value. The data model used by every read and write is obtained only in the Load handler, so
' linking and value calls need the control loaded first.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Public Class uctParaSetting

#Region "用語説明"
    'アイテム名：機能名、パラメータ区分名（上位）のこと
    '"Note:" 入力データの補足、注意書き
    'データ項目名：データ名称、パラメータ区分名（下位）
    '  データに番号や補足が必要なときは：のあとに入れる
    'データ：設定されているデータこと
    'デフォルト値：EEPROMのリセットなどにより標準に戻される値
    '単位：データに単位がある場合の単位
    '上下限：欄に表示されるデータ
#End Region

#Region "Control Event Define"
    Public Event Change(ByVal uctParaSet As uctParaSetting, ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs)
#End Region

#Region "Member Variable"
    ''' <summary>
    ''' Holds the last accepted value as text; it is put back when input falls outside the bounds
    ''' and returned by Value when the cell is empty.
    ''' </summary>
    Public BefText As String                        '校正用に設定されるOnFocus前の値

#End Region

#Region "Define Variables(変数定義）"

    ''' <summary>
    ''' Holds the objects given by the caller; only entries that are spreadsheet Cells are read or
    ''' written.
    ''' </summary>
    Private _LinkedObj() As Object

    ''' <summary>
    ''' These bounds come from the linked cell's number type and both stay zero until a cell is
    ''' linked, so until then only an input of 0 is accepted.
    ''' </summary>
    Private _MaxValue As Double
    Private _MinValue As Double

    Private spdDataModel As DefaultSheetDataModel

    Public Enum enmUnitDef
        Nm = 0
        Kgfm = 1
        ftlbs = 2
        inlbs = 3
        ''' <summary>
        ''' Angle and Rpm are turned into fixed text by name; the other members are passed by their
        ''' numeric value to the shared unit lookup.
        ''' </summary>
        Angle = 10
        Rpm = 20
    End Enum

#End Region

#Region "Link Parameter Sheet Function"
    Public Sub SetLinkObj(ByVal ParamArray SetObj() As Object)

        _LinkedObj = SetObj

        Call SetMaskObjPropertyFromLinkObj()

    End Sub

    Private Sub SetMaskObjPropertyFromLinkObj()

        ' The loop stops at the first Cell, so only that Cell sets the local cell type, bounds and
        ' starting value; SetValToLinkObj still writes to every Cell in the list.
        For Each tmpLinkObj As Object In _LinkedObj

            If TypeOf tmpLinkObj Is FarPoint.Win.Spread.Cell Then

                Dim tmpLinkCell As FarPoint.Win.Spread.Cell = CType(tmpLinkObj, FarPoint.Win.Spread.Cell)

                ' The linked cell's type is read as a number type to obtain its upper and lower
                ' bounds.
                Dim tmpCellType As FarPoint.Win.Spread.CellType.NumberCellType = CType(tmpLinkCell.CellType, FarPoint.Win.Spread.CellType.NumberCellType)

                Me.FpSpread1_Sheet1.Cells(0, 0).CellType = tmpLinkCell.CellType

                _MaxValue = tmpCellType.MaximumValue
                _MinValue = tmpCellType.MinimumValue
                If IsNothing(tmpLinkCell.Value) = False Then
                    BefText = tmpLinkCell.Value.ToString
                End If

                'パラメータシートのアクセス用の、セルタイプと初期値データを取得します。
                If IsNothing(tmpLinkCell.Value) = False Then

                    spdDataModel.SetValue(0, 0, tmpLinkCell.Value.ToString)

                End If

                Exit For
            End If
        Next

    End Sub

#End Region

#Region "Public Property"
    Public Overrides Property Text() As String
        Get
            Return lblItem.Text
        End Get
        Set(ByVal value As String)
            lblItem.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reading falls back to BefText when the local cell is empty. Setting goes through SetValue
    ''' with linking on, so an accepted value is also copied to the linked cells.
    ''' </summary>
    Public Property Value() As String
        Get
            If IsNothing(spdDataModel.GetValue(0, 0)) Then
                Return BefText
            Else
                Return spdDataModel.GetValue(0, 0).ToString
            End If
        End Get
        Set(ByVal value As String)
            SetValue(True, value)
        End Set
    End Property

    Public Property Unit() As String
        Get
            Return lblUnit.Text
        End Get
        Set(ByVal value As String)
            lblUnit.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Index picks which linked object to report, and that entry has to be a Cell.
    ''' </summary>
    Public ReadOnly Property LinkedRow(Optional ByVal Index As Integer = 0) As Integer
        Get
            Dim tmpCell As FarPoint.Win.Spread.Cell = CType(_LinkedObj(Index), FarPoint.Win.Spread.Cell)
            Return tmpCell.Row.Index
        End Get
    End Property

    Public ReadOnly Property LinkedColumn(Optional ByVal Index As Integer = 0) As Integer
        Get
            Dim tmpCell As FarPoint.Win.Spread.Cell = CType(_LinkedObj(Index), FarPoint.Win.Spread.Cell)
            Return tmpCell.Column.Index
        End Get
    End Property

    ''' <summary>
    ''' The setter ties focus and locking together, so a disabled cell can be neither focused nor
    ''' edited; the getter reads only CanFocus.
    ''' </summary>
    Public Property ValEnabled() As Boolean
        Get
            Return FpSpread1_Sheet1.Cells(0, 0).CanFocus
        End Get
        Set(ByVal value As Boolean)

            FpSpread1_Sheet1.Cells(0, 0).CanFocus = value
            FpSpread1_Sheet1.Cells(0, 0).Locked = Not value

        End Set
    End Property

#End Region

#Region "Constructor/ Destructor"
    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Public Sub Init(ByVal HeadBkColor As Color, _
                    ByVal enmUnit As enmUnitDef, _
                    ByVal ParamArray LinkObj() As Object)

        Me.lblItem.BackColor = HeadBkColor

        Me.lblUnit.Text = ConvertEnmToUnitStr(enmUnit)

        If Not LinkObj Is Nothing Then
            SetLinkObj(LinkObj)
        End If

    End Sub

    Private Function ConvertEnmToUnitStr(ByVal enmUnitVal As enmUnitDef) As String

        Select Case enmUnitVal
            Case enmUnitDef.Angle
                Return "deg"
            Case enmUnitDef.Rpm
                Return "rpm"
            Case Else
                ' Other units are cast by number into the header enum, so Nm through inlbs rely on
                ' their values 0 to 3.
                Return MdlHNRCommon.GetTanni(CType(enmUnitVal, MdlHNRHeader.enmUnit))
        End Select

    End Function

#End Region

#Region "Method"

    Private Sub SetValToLinkObj()

        For Each tmpLinkObj As Object In _LinkedObj

            If TypeOf tmpLinkObj Is FarPoint.Win.Spread.Cell Then

                Dim tmpLinkCell As FarPoint.Win.Spread.Cell = CType(tmpLinkObj, FarPoint.Win.Spread.Cell)

                ' Number cells receive the value only when it parses as a Double; other cell types
                ' take the local value unchanged.
                If TypeOf tmpLinkCell.CellType Is FarPoint.Win.Spread.CellType.NumberCellType Then

                    Dim dblTemp As Double

                    If Double.TryParse(spdDataModel.GetValue(0, 0).ToString, dblTemp) = True Then

                        tmpLinkCell.Value = spdDataModel.GetValue(0, 0)

                    End If

                Else

                    tmpLinkCell.Value = spdDataModel.GetValue(0, 0)

                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Example with bounds 0 to 100: input 42 is stored as 42, BefText becomes 42, and when bLink
    ''' is True the linked cells receive it. Input 150 puts the previous BefText back and links
    ''' nothing. Non-numeric input changes nothing.
    ''' </summary>
    Public Sub SetValue(ByVal bLink As Boolean, Optional ByVal sVal As String = Nothing)

        ' An omitted argument makes the method recheck the value already in the cell, as after a
        ' direct edit.
        If sVal = Nothing Then
            sVal = Convert.ToString(Me.spdDataModel.GetValue(0, 0))
        End If

        Dim dblTemp As Double

        If Double.TryParse(sVal, dblTemp) = True Then

            If _MaxValue < dblTemp Or dblTemp < _MinValue Then
                spdDataModel.SetValue(0, 0, BefText)
            Else
                spdDataModel.SetValue(0, 0, dblTemp)
                BefText = spdDataModel.GetValue(0, 0).ToString
                If bLink = True Then
                    SetValToLinkObj()
                End If
            End If
            
        End If

    End Sub

#End Region

#Region "Control Event"

    Private Sub uctParaSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This is the only place spdDataModel is assigned, so every other use of it depends on
        ' this handler having run.
        spdDataModel = DirectCast(Me.FpSpread1.ActiveSheet.Models.Data, DefaultSheetDataModel)

    End Sub

    Private Sub FpSpread1_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread1.Change
        ' This control is passed as the first argument, so a handler shared by several instances
        ' can tell them apart.
        RaiseEvent Change(Me, sender, e)
    End Sub

    Private Sub FpSpread1_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.EditModeOff

    End Sub

    Private Sub FpSpread1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.Enter
        ' The hosting form is activated whenever the spreadsheet gains focus.
        FpSpread1.FindForm.Activate()
    End Sub

    ''' <summary>
    ''' The popup sub-editor is cancelled for date and number cells, so those cells are edited
    ''' without it.
    ''' </summary>
    Private Sub FpSpread1_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles FpSpread1.SubEditorOpening
        If TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.DateTimeCellType Then
            e.Cancel = True
        ElseIf TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            e.Cancel = True
        End If
    End Sub
#End Region

End Class
