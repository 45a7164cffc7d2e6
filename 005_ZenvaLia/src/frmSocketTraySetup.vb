' Designer half of a Windows Forms dialog. It declares the dialog's controls, including a FarPoint
' spread with two sheet views, combo boxes, radio buttons and a timer. It also declares the fields
' the rest of the class works with: two copies of a socket tray setup structure, spread model
' arrays, combo lists and worker threads. The constructor builds the controls through
' InitializeComponent, and Dispose frees the designer container before the base form.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Threading
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSocketTraySetup
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if freeing components throws, and the disposing
        ' test skips components when called from a finalizer.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_shChCallMode As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpread1_shSelSocketMode As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmbModeSel As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSelConnection As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSocketNum As System.Windows.Forms.ComboBox
    Friend WithEvents lblModeSel As System.Windows.Forms.Label
    Friend WithEvents lblSocketNum As System.Windows.Forms.Label
    Friend WithEvents lblSelConnection As System.Windows.Forms.Label
    Friend WithEvents btnMoniEnd As System.Windows.Forms.Button
    Friend WithEvents btnMoniStart As System.Windows.Forms.Button
    Friend WithEvents UctHelpMessage1 As uctHelpMessage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelMoniCol As ctlBlinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonNG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOK As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, unlike the worker threads held in
    ''' ThreadP.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Public PIdx As Integer
    Public SIdx As Integer

    Private datSocketTraySetup As MdlHNRHeader.STR_SOCKET_TRAY_SETUP
    Private datSocketTraySetUpPrev As MdlHNRHeader.STR_SOCKET_TRAY_SETUP
    Private MaxSocketCnt As Integer

    '-------------------------
    ' リストボックスの項目名をセットする際に使用
    '-------------------------
    Private spdDataModelSheet() As DefaultSheetDataModel
    ''' <summary>
    ''' Declared without bounds, these arrays stay Nothing until sized with ReDim, and indexing them
    ''' before then throws.
    ''' </summary>
    Private spdStyleModelSheet() As DefaultSheetStyleModel

    Private hnrSTrayMon As Hnr2K.mbSocketTray
    Private bReqWrite As Boolean

    ' 端子選択ラジオボタン用（0オススメ）
    Const INTERVAL_TIME As Integer = 200


    Private LedRed() As Integer
    Private LedGreen() As Integer

    Private hd() As String
    Private hd2() As String
    ''' <summary>
    ''' Unlike hd and hd2, this list exists as soon as the form is built.
    ''' </summary>
    Private hd3_a As New ArrayList
    ' チャネル時のコンボボックス用(All)
    Private ChComboListAll As New List(Of strChComboList)
    ' チャネル時のコンボボックス用(Filtered)
    Private ChComboListFilter As New List(Of strChComboList)

    ' ソケット時のコンボボックス用(All)
    Private SocketCmbListAll As New List(Of strSocketComboList)
    ' ソケット時のコンボボックス用(Filtered)
    Private SocketCmbListFilter As New List(Of strSocketComboList)

    ''' <summary>
    ''' bProc starts True and bSpreadChanged starts False before the constructor body runs.
    ''' </summary>
    Private bProc As Boolean = True
    Private bSpreadChanged As Boolean = False
    Private objPreviousValues As String


    Private BkActiveSheetIdx As Integer
    Private timerFlag As Boolean
    Private StIdx As Integer
    ''' <summary>
    ''' An upper bound of 1 gives two elements, ThreadP(0) and ThreadP(1).
    ''' </summary>
    Private ThreadP(1) As Thread
    Private ThreadInterval As Integer
    Private ThreadCount As Integer
    Private ThreadReq As Integer
    Private ThreadTimerMode As Integer

    Private ThreadReq1Prm1 As Integer

    ''' <summary>
    ''' Color is a structure, so both fields hold Color.Empty until assigned.
    ''' </summary>
    Private OnColor As Color
    Private OffColor As Color

    Private _fm As clsFormOption
    Private Const SOCKET_MIN_UNIT As Integer = 4

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
