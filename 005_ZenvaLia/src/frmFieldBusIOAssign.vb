' Holds the state for a form that assigns fieldbus input and output points, as fixed-size tables
' of STR_FIELD records and Integer lookup tables sized from two constants. Flags track copy mode,
' loading, merging and Shift/Ctrl key state for the FpSpread grids, and PIdx and SIdx are public
' so callers can set them. Construction only builds the designer controls, and Dispose releases
' the designer component container.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports ZenvaLia.MdlHNRHeader
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if releasing the components throws.
        Try
            ' Components are released only on an explicit dispose, not from the finalizer, and
            ' only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Private Const ASSIGN_IN_OUT_MAX As Integer = 64
    Private hd_2 As String()
    Private hd2_2 As String()
    Private hd4 As String()

    ''' <summary>
    ''' フィールドバスタイプ(20130712)
    ''' </summary>
    ''' <remarks></remarks>
    Private tblIn(ASSIGN_IN_OUT_MAX + 6 - 1) As Integer
    ''' <summary>
    ''' An upper bound of 64 + 4 - 1 = 67 gives 68 slots, and tblIn above likewise gets 64 + 6 - 1 =
    ''' 69, so 70 slots.
    ''' </summary>
    Private tblOut(ASSIGN_IN_OUT_MAX + 4 - 1) As Integer
    Private Const CNT_MAX_BITMAP As Integer = 1008

    Public PIdx As Integer
    Public SIdx As Integer
    Private chgMsgOn As Boolean

    Private _fm As clsFormOption

    Private bolCopyFlag As Boolean = False                          ' コピーフラグ(20160204)

#Region "Spreadデータ"
    ''' <summary>
    ''' VB takes the declared number as the upper bound, so each fieldbus table has 1009 entries,
    ''' indexes 0 through 1008.
    ''' </summary>
    Private tblFieldbusIn(CNT_MAX_BITMAP) As STR_FIELD              'フィールドバスInput
    Private tblFieldbusOut(CNT_MAX_BITMAP) As STR_FIELD             'フィールドバスOutput

    ''' <summary>
    ''' An upper bound of 230 gives 231 entries in each assignment table, indexes 0 through 230.
    ''' </summary>
    Private typInpGai(230) As STR_FIELD            'Input外部アサイン
    Private typInpBit(230) As STR_FIELD            'Input内部アサイン-1
    Private typInpData(230) As STR_FIELD           'Input内部アサイン-2

    Private typOutGai(230) As STR_FIELD           'Output外部アサイン
    Private typOutBit(230) As STR_FIELD           'Output内部アサイン-1
    Private typOutData(230) As STR_FIELD          'Output内部アサイン-2
#End Region

    Private rngSelectedSpread As CellRange
    Private intMerge As Integer

    Private Const FLG_MERGE_1 As Integer = 1
    Private Const FLG_MERGE_2 As Integer = 2
    Private Const CNT_1LINE As Integer = 16                         ' 1行の項目数

    Private Const OUTSIDE_VISIBLE_FLAG As Boolean = True

    Private Const BYTE_NUM_HEX = 127 'フィールドバスOK

#Region "Handy2000Lite(20170719)"
    Private Handy2000LiteFieldbus_PanelPoint_X As Integer = 281 'フィールドバス出力先位置(20170719)
    Private Handy2000LiteFieldbus_PanelPoint_Y As Integer = 42 'フィールドバス出力先位置(20170719)
#End Region

#Region "Enum(Modbus用)"

    Private strFieldbusType As STR_FIELDBUS_TYPE()

    Private blnLoadingFlag As Boolean = False           ' Loading中フラグ
#End Region
    Private ctrControllerType As Enum_ControllerType   ' コントローラータイプ

#Region "<FpSpread Shift,Ctrlキー押下フラグ>"
    ' Fpspreadのshiftキー対応
    ' CTRLキー対応
    '---------------------------------------------
    Private bolShift As Boolean = False
    Private bolCtrl As Boolean = False
    '=============================================
#End Region

    ''' <summary>
    ''' Field initializers such as bolCopyFlag = False run before InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
