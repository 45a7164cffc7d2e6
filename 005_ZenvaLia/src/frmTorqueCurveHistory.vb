' Declares the controls and working state of a Windows form for browsing torque curve history. The
' constants fix the two waveform kinds (time axis and angle axis), the A and B mark settings, and
' the mark step range. The fields hold the selected process and machine indices, search and
' display lists, per-kind index pointers and read-in-progress flags. The constructor builds the
' controls through InitializeComponent, and Dispose releases the component container before the
' base form.
Imports ZenvaLia.MdlHNRHeader
Imports Hnr2K
Imports FarPoint.Win.Spread
Imports C1.Win.C1Chart

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTorqueCurveHistory
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonCurveAllOff As System.Windows.Forms.Button
    Friend WithEvents ButtonCurveRead As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DockManager1 As ActiproSoftware.UIStudio.Dock.DockManager
    Friend WithEvents AutoHideContainer1 As ActiproSoftware.UIStudio.Dock.AutoHideContainer
    Friend WithEvents AutoHideTabStripPanel1 As ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel
    Friend WithEvents ToolWindow1 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents ToolWindow2 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents ToolWindow3 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents TrackBarZoomY As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarZoomX As System.Windows.Forms.TrackBar
    Friend WithEvents CheckBoxImport As System.Windows.Forms.CheckBox
    Friend WithEvents FpSpreadResult As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetResult As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AutoHideContainer2 As ActiproSoftware.UIStudio.Dock.AutoHideContainer
    Friend WithEvents AutoHideTabStripPanel2 As ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel

    Public Const GRLINEMAX As Integer = 160
    ''' <summary>
    ''' TRQTIME and TRQANG are 0 and 1, so they fit as indices into two-element arrays such as
    ''' lineIdxPointer and sheetIdxPointer.
    ''' </summary>
    Public Const TRQTIME As Integer = 0             '時間軸トルク波形
    Public Const TRQANG As Integer = 1              '角度軸トルク波形
    ''' <summary>
    ''' MARKA is 1 and MARKB is 0, so a mark setting can be held as either value.
    ''' </summary>
    Public Const MARKA As Integer = 1               'A設定
    Public Const MARKB As Integer = 0               'B設定
    ''' <summary>
    ''' The mark step runs from 1 to 30 inclusive.
    ''' </summary>
    Public Const MARKSTEPMINX As Integer = 1
    Public Const MARKSTEPMAXX As Integer = 30

#Region "変数定義"
    Public PIdx As Integer  '選択された工程ID
    Public SIdx As Integer  '選択された機体No
    Private _RESULTASSIGNCNTMAX As Integer '最大カウント数（配列用）
    Private selectResultAssign As enSelectResultAssign       '選択されたEOR/TC機体情報

    Private pStsCheck As mbStsCheck '制御読込実施フラグ
    Private pStsCheckCurve As mbStsCheck '波形読込実施フラグ
    Private m_bCurveReadStopReq As Boolean '波形読み込み中断指示

    Private sortData As New ArrayList             '検索条件に一致したデータリスト
    Private dispData As New ArrayList             '表示データリスト

    Private _fm As clsFormOption

    Private assign As STR_RESULTASSIGN  'DB用機体情報テーブル
    Private unit As Integer

    Private spindle As STR_SPINDLE
    Private DecelerationGearRatio As String
    Private InternalGearRatio As String

    Private Ver As String

    ''' <summary>
    ''' The VB array bound is the upper index, so (1) gives two elements, indices 0 and 1.
    ''' </summary>
    Private lineIdxPointer(1) As Integer      'DB読込時のトルクカーブ数のポインタ
    Private sheetIdxPointer(1) As Integer     'DB読込時のトルクカーブ数のポインタ

    Private selectLineIdx As Integer      '検索されたトルク波形リストのインデックス
    Private svSelectLineIdx As Integer      '検索されたトルク波形リストのインデックス
    Private selectLineID As Integer       '検索されたトルク波形リストから取得した配列インデックス格納用
    Private svSelectLineID As Integer       '検索されたトルク波形リストから取得した配列インデックス格納用

    ''' <summary>
    ''' Bound 2 gives three elements, indices 0 to 2; selectLinePosB is sized the same.
    ''' </summary>
    Private selectLinePosA(2) As Integer
    Private selectLinePosB(2) As Integer

    Private ButtonSp() As Button 'スピンドル選択ボタン配列

    Private Chart() As C1Chart
    ''' <summary>
    ''' One Random is created per form and reused, which avoids the repeated seeds that Random
    ''' instances created close together in time can get.
    ''' </summary>
    Private rnd As New Random
    Private hd() As String
    Private eoResultAssign() As STR_RESULTASSIGN

    Private m_bCtrlLogging As Boolean = False '制御読込実施フラグ
    Private m_bCurveLogging As Boolean = False '波形読込実施フラグ

    Private m_ReadEORFlag As Boolean '読込成功
    Private m_ReadTCFlag As Boolean '読込成功

    ''' <summary>
    ''' The 28 entries step by 1 from 1 to 10, by 10 from 20 to 100, and by 100 from 200 to 1000.
    ''' Position 9 holds 10, and position 10 holds 20.
    ''' </summary>
    Dim zoomValueList() As Integer = New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 20, 30, 40, 50, 60, 70, 80, 90, 100, 200, 300, 400, 500, 600, 700, 800, 900, 1000}

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no component was added, so the check avoids a null call.
        ' When disposing is False, the call comes from finalization and managed objects are left
        ' alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form releases its own window handle and child controls, so this call must stay
        ' even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
