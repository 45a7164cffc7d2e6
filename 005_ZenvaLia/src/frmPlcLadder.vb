' Declares the designer-managed half of a Windows Forms class for a PLC ladder screen: buttons,
' panels, labels and FarPoint Spread grids, with each FpSpread field paired with a SheetView field
' for its sheet. Alongside the controls it holds constants for the ladder sheet's size and image
' indices, flags for edits to the ladder, comment and IO assignment sheets, and handles to IO and
' ladder objects. The constructor builds the controls through InitializeComponent, and Dispose
' releases the components container and then the base form.
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only when disposing is True, that is, on an explicit Dispose
        ' and not on the finalizer path. The Nothing check covers a form whose container was never
        ' created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If so the base form's own cleanup runs on both the
        ' disposing and the finalizer path.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelPlcStatCol As System.Windows.Forms.Label
    Friend WithEvents LabelPlcStat As System.Windows.Forms.Label
    Friend WithEvents btnVerify As System.Windows.Forms.Button
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents chkIoAssignOff As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Load As System.Windows.Forms.Button
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each FpSpread field is followed by the SheetView it hosts, such as FpSpreadLadder with
    ''' FpSpread_SheetLadder. Cell data is read and written through the SheetView, while the
    ''' FpSpread is the control placed on the form.
    ''' </summary>
    Friend WithEvents FpSpreadLadder As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetLadder As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadAssignedInp As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_AssignedInp As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadAssignedOut As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_AssignedOut As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadExtIoInp As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_ExtIoInp As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadIntIoInp As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_IntIoInp As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadExtIoOut As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_ExtIoOut As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadIntIoOut As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_IntIoOut As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadCmtExtInp As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_CmtExtInp As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadCmtExtOut As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_CmtExtOut As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadCmtIntInp As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_CmtIntInp As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadCmtIntOut As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_CmtIntOut As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetINIO As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetINIO As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetIN As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetIN As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetOUTIO As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetOUTIO As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetOUT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetOUT As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnFileLoad_OutPut As System.Windows.Forms.Button
    Friend WithEvents btnFileSave_OutPut As System.Windows.Forms.Button

    '外部参照から変更
    Public PIdx As Integer
    Public SIdx As Integer

    Public IoAssignOnlyMode As Boolean = False

    Public PLCLadderClick_Flg As Boolean = False        'PLCラダー画面遷移許可フラグ
    Public PLCLadderOpenCancel_Flg As Boolean = False   'PLCラダーオープンキャンセルフラグ

    Private Const SHEET_LADDER_MAX_STEP As Integer = 200

    Private Const SHEET_LADDER_CELL_HEIGHT As Integer = 27
    Private Const SHEET_LADDER_FONT_SIZE As Integer = 8
    Private Const SHEET_LADDER_ROWS_LINE As Integer = 3
    Private Const SHEET_LADDER_MAX_LINE As Integer = 5700
    ''' <summary>
    ''' Counting both ends, columns 2 through 13 give 12 ladder columns.
    ''' </summary>
    Private Const SHEET_LADDER_COL_START As Integer = 2
    Private Const SHEET_LADDER_COL_END As Integer = 13

    Private Const LADDER_KIND_USER As Integer = 1
    Private Const LADDER_KIND_IO_FREE As Integer = 2
    Private Const LADDER_KIND_IO_FIX As Integer = 3

    ''' <summary>
    ''' Each paired element has an even OFF index and an ON index one higher (LINE1 0/1 through
    ''' TIMER 14/15, then V_LINE 18/19), so an ON image is always at OFF+1. START 16 and END 17 have
    ''' no ON pair, which is why V_LINE begins at 18.
    ''' </summary>
    Private Const IMG_IDX_LINE1_OFF As Integer = 0
    Private Const IMG_IDX_LINE1_ON As Integer = 1
    Private Const IMG_IDX_LINE2_OFF As Integer = 2
    Private Const IMG_IDX_LINE2_ON As Integer = 3
    Private Const IMG_IDX_LINE3_OFF As Integer = 4
    Private Const IMG_IDX_LINE3_ON As Integer = 5
    Private Const IMG_IDX_LINE4_OFF As Integer = 6
    Private Const IMG_IDX_LINE4_ON As Integer = 7
    Private Const IMG_IDX_A_CNT_OFF As Integer = 8
    Private Const IMG_IDX_A_CNT_ON As Integer = 9
    Private Const IMG_IDX_B_CNT_OFF As Integer = 10
    Private Const IMG_IDX_B_CNT_ON As Integer = 11
    Private Const IMG_IDX_COIL_OFF As Integer = 12
    Private Const IMG_IDX_COIL_ON As Integer = 13
    Private Const IMG_IDX_TIMER_OFF As Integer = 14
    Private Const IMG_IDX_TIMER_ON As Integer = 15
    Private Const IMG_IDX_START As Integer = 16
    Private Const IMG_IDX_END As Integer = 17
    Private Const IMG_IDX_V_LINE_OFF As Integer = 18
    Private Const IMG_IDX_V_LINE_ON As Integer = 19

    ''' <summary>
    ''' This limit is half of SHEET_LADDER_MAX_STEP (100 against 200). intControllerVersion next to
    ''' it holds 0 until assigned.
    ''' </summary>
    Private Const SHEET_LADDER_V3_MAX_STEP As Integer = 100
    Private intControllerVersion As Integer

    Private Const STRTimer10 As String = "110A"
    Private Const STRTimer15 As String = "110F"

    Private Const STRExtensionByVer3 As String = ".plc"
    Private Const STRExtensionByVer4 As String = ".plca"

    Private _fm As clsFormOption

    Private EnableLadderEdit As Boolean = True
    Private SheetLadderPrevRow As Integer = 0
    Private SheetLadderPrevCol As Integer = 0
    ''' <summary>
    ''' All edit and change flags start False, so nothing counts as edited when the form is first
    ''' constructed.
    ''' </summary>
    Private SheetLadderEditFlag As Boolean = False
    Private SheetLdrChangedFlag As Boolean = False
    Private SheetCmtChangedFlag As Boolean = False
    Private SheetIoAChangedFlag As Boolean = False

    ''' <summary>
    ''' -1 matches no sheet row index, so it marks that no block row has been selected yet.
    ''' </summary>
    Private SheetLadderBlockSelectRow As Integer = -1

    Private SheetLadderCopiedArr As ArrayList

    Private checkType4ByMyFrm As Boolean = False
    Private checkTraceArm_TreeView As Boolean = False

    ''' <summary>
    ''' A class-level Dim is a Private field. Its initializer runs during construction, before the
    ''' body of New calls InitializeComponent, so this force-IO form exists for the whole life of
    ''' this form.
    ''' </summary>
    Dim ForceIoForm As New frmPlcLadderForceIO

    Private PrivatePlcData As ZenvaLia.MdlHNRHeader.STR_PLCLADDER_DATA

    ''' <summary>
    ''' An upper bound of 15 gives 16 entries, indexed 0 to 15.
    ''' </summary>
    Private PlcTimerVal(15) As Long

    Private ScreenUpdatedFlag As Boolean = True

    Private DisableCloseButton As Boolean = False

    ''' <summary>
    ''' An upper bound of 1 gives two thread slots, indexed 0 and 1. ThreadReq starts at 0.
    ''' </summary>
    Private ThreadP(1) As Thread
    Private ThreadReq As Integer = 0

    Private hnrIO As Hnr2K.mbInOut
    Private hnrVIO As Hnr2K.mbVirtualIO  ' PLC-1K/2K利用想定
    Private hnrPLC As Hnr2K.mbPlcLadder  ' PLC-1K/2K利用想定

    ' 外部IO（AF-1000)モニタ中の判定用
    Public IsMonitorMode As Boolean = False
    ''' <summary>
    ''' These public fields start as off or 0, with IsMonitorMode False, until other code sets them.
    ''' </summary>
    Public IoStopOnOff As Integer = 0
    Public IoSignalOnOff As Integer = 0
    Public IoSignalRegAdr As String = "FFFF"

    ' 20140225 add start
    Dim hd_2(6) As String               ' ヘッダ部 1行目
    ''' <summary>
    ''' VB array sizes are given as upper indices. hd_2 and hd2_2 each hold seven entries (0 to 6),
    ''' tblIn holds 70 (0 to 69) and tblOut holds 68 (0 to 67).
    ''' </summary>
    Dim hd2_2(6) As String              ' ヘッダ部 2行目
    Dim tblIn(69) As Integer            ' データテーブル Input データ
    Dim tblOut(67) As Integer           ' データテーブル Output データ
    ' 20140225 add end

    ' IOチェンジメッセージ（1回／1分）
    ' 2016/9/23 #1788 Add : start
    Private chgMsgOn As Boolean = False
    ' 2016/9/23 #1788 Add : end

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
