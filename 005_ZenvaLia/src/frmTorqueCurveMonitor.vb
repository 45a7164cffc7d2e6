' Declares the designer-managed half of a Windows form: the controls it holds, a set of integer
' constants, and the fields that keep its chart, sheet, timer and thread state. Dispose releases
' the form's component container before the base form cleans up. The constructor builds the
' controls through InitializeComponent.
Option Strict Off
Option Explicit On
Imports C1.Win
Imports C1.Win.C1Chart
Imports System.Threading
Imports Hnr2K.mbTrqCurve
Imports System.Timers
Imports ActiproSoftware.UIStudio.Dock
Imports ZenvaLia.MdlCyltoCylResult
Imports ZenvaLia.MdlHNRHeader

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call, not during finalization, and
        ' only if one was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every call, whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RadioButtonCUR As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMoniCol As ctlBlinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DockManager1 As ActiproSoftware.UIStudio.Dock.DockManager
    Friend WithEvents AutoHideContainer1 As ActiproSoftware.UIStudio.Dock.AutoHideContainer
    Friend WithEvents AutoHideTabStripPanel1 As ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel
    Friend WithEvents ToolWindow1 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents ToolWindow2 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents ToolWindow3 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents TrackBarZoomX As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarZoomY As System.Windows.Forms.TrackBar
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents FpSpreadResult As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetResult As FarPoint.Win.Spread.SheetView
    Friend WithEvents UctJobChSelector As ZenvaLia.uctIdJobChSelector
    Friend WithEvents UctIdSelector As ZenvaLia.uctIdJobChSelector
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AutoHideContainer2 As ActiproSoftware.UIStudio.Dock.AutoHideContainer
    Friend WithEvents AutoHideTabStripPanel2 As ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel

    Public Const GRLINEMAX As Integer = 160
    ''' <summary>
    ''' These four constants take the distinct values 0 to 3, so each selects exactly one mode.
    ''' </summary>
    Public Const TRQTIME As Integer = 0
    Public Const TRQANG As Integer = 1
    Public Const TRQCUR As Integer = 2
    Public Const CURTIME As Integer = 3
    ''' <summary>
    ''' MARKA and MARKB are 1 and 0, the two valid indices of the two-element arrays declared below
    ''' with upper bound 1.
    ''' </summary>
    Public Const MARKA As Integer = 1
    Public Const MARKB As Integer = 0
    ''' <summary>
    ''' Together with MARKSTEPMAXX, this sets an inclusive range of 1 to 30. MARKSTEPMAXX is also
    ''' the 30 entry in zoomValueList.
    ''' </summary>
    Public Const MARKSTEPMINX As Integer = 1
    Public Const MARKSTEPMAXX As Integer = 30
    Public PIdx As Integer
    Public SIdx As Integer

    Private _RESULTASSIGNCNTMAX As Integer

    Private selectResultAssign As MdlHNRHeader.enSelectResultAssign
    Private monitorSw As Integer
    Private monitorCurSIdx As Integer

    Public timerFlag As Boolean = False
    Private timerCall As Integer
    Private abortFlag As Boolean
    Private _fm As clsFormOption

    Private Ver As String
    Private hnrTrqC As Hnr2K.mbTrqCurve   'グラフコントロール
    Private hd() As String          '読出しヘッダー文字    
    Private SheetAssign As MdlHNRHeader.STR_RESULTASSIGN
    Private cUnit As Integer                    'カーソルｰ移動のユニット
    Dim DataType As Object                  'グラフデーターの戻り
    ''' <summary>
    ''' An upper bound of 1 gives two elements, at indices 0 and 1.
    ''' </summary>
    Dim lineIdxPointer(1) As Integer        '表示ライン選択のNo
    Dim sheetIdxPointer(1) As Integer       'シート内の表示シートアクティブサーチNo
    Dim selectLineIdx As Integer            '対象ライン番号
    Dim svSelectLineIdx As Integer
    Dim selectLineID As Integer            '対象グラフ番号
    Dim svSelectLineID As Integer
    ''' <summary>
    ''' An upper bound of 4 gives five positions, at indices 0 to 4. The same holds for
    ''' selectLinePosB.
    ''' </summary>
    Dim selectLinePosA(4) As Integer        'A_位置ポインター
    Dim selectLinePosB(4) As Integer        'B_位置ポインター
    Dim sheetSelectAtivePos As Integer      '選択シートポジション
    Dim Chart As C1Chart()                  'グラフオブジェクトのエリア
    Dim rnd As New Random()
    Dim loadSw As Boolean                   'シートアクティブ
    ''' <summary>
    ''' An upper bound of 2 gives room for three Thread references.
    ''' </summary>
    Dim ThreadP(2) As Thread
    Dim ThreadInterval As Integer
    Dim ThreadCount As Integer
    Dim ThreadReq As Integer
    Dim ThreadTimerMode As Integer
    Dim resultArr As ArrayList
    Dim trqInfo As TrcInfoEntity
    Dim trqInfo2 As TrcInfoEntity
    Dim ThreadReq2 As Integer
    ''' <summary>
    ''' Holds 28 ascending zoom steps: 1 to 10 by ones, 20 to 100 by tens, and 200 to 1000 by
    ''' hundreds.
    ''' </summary>
    Dim zoomValueList() As Integer = { _
        1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 20, MARKSTEPMAXX, 40, 50, 60, 70, 80, 90, 100, 200, 300, 400, 500, 600, 700, 800, 900, 1000}

    ''' <summary>
    ''' Field initializers such as timerFlag, rnd and zoomValueList are set before this body runs,
    ''' so they are already set when InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
