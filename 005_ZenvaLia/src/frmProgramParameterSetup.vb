' Designer-side part of a Windows Forms parameter-setup form: it declares the WithEvents controls
' (labels, combo boxes, text boxes, a FarPoint Spread grid and several uctParaSetting instances)
' plus the private state that the form's handlers share. It also holds fixed nine-entry lookup
' tables for pulse settings, tab and tool-type indexes, and grid column positions. The constructor
' builds the controls through InitializeComponent, and Dispose releases the designer's component
' container before disposing the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach handlers to these controls; the
    ''' _Pulse-suffixed controls form a second set alongside cmbMode, txtChNm and lblChNm.
    ''' </summary>
    Friend WithEvents lblChNum_Pulse As System.Windows.Forms.Label
    Friend WithEvents lblChNm_Pulse As System.Windows.Forms.Label
    Friend WithEvents cmbMode_Pulse As System.Windows.Forms.ComboBox
    Friend WithEvents lblP07_1_Pulse As System.Windows.Forms.Label
    Friend WithEvents txtChNm_Pulse As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The Spread grid and its sheet view are declared as separate fields, so code can reach the
    ''' sheet without going through the grid's sheet collection.
    ''' </summary>
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmbMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblP07_1 As System.Windows.Forms.Label
    Friend WithEvents txtChNm As System.Windows.Forms.TextBox
    Friend WithEvents lblChNm As System.Windows.Forms.Label
    Friend WithEvents cmbChNum As System.Windows.Forms.ComboBox
    Friend WithEvents lblChNum As System.Windows.Forms.Label
    Friend WithEvents uctParaEasy_P06_3 As ZenvaLia.uctParaSetting
    Friend WithEvents uctParaEasy_P06_2 As ZenvaLia.uctParaSetting
    Friend WithEvents uctParaEasy_P03_4 As ZenvaLia.uctParaSetting
    Friend WithEvents uctParaEasy_P03_7 As ZenvaLia.uctParaSetting
    Friend WithEvents uctParaEasy_P03_9 As ZenvaLia.uctParaSetting
    Friend WithEvents uctParaEasy_P03_10 As ZenvaLia.uctParaSetting
    Friend WithEvents uctParaEasy_P03_11 As ZenvaLia.uctParaSetting
    Friend WithEvents uctParaEasy_P04_4 As uctParaSetting
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox

    Public PIdx As Integer 'タブページ（P01,P02･･･）
    Public SIdx As Integer 'タブシート（◆通信設定、◆基本パラメータ,･･･）
    Private grFlag As Integer
    Private hd() As String
    Private hd2() As String
    Private hd3() As String
    Private hd4() As String
    Private hd5_a As New ArrayList()
    ''' <summary>
    ''' A VB bound of 99 gives 100 elements, so valid indexes run from 0 to 99.
    ''' </summary>
    Private wkChUse(99) As Integer
    Private wkOldMultiChUse(99) As Integer
    Private lgKensaErrMsg() As String
    Private chgMsgOn As Boolean
    Private ProgParaPrev As STR_PROGPARA
    ''' <summary>
    ''' Starts True, so the form begins in its initial state.
    ''' </summary>
    Private bInitial As Boolean = True

    '追加2014/02/25
    Private STREasyEditCol_ChannelNo_NoData_1Space As String = " "      'Easy Editのタブページ表示時に使用するChNoのデータがないときの初期値
    Private STREasyEditCol_ChannelNo_NoData As String = ""              'Easy Editのタブページ表示時に使用するChNoのデータがないときの初期値
    ''' <summary>
    ''' The Easy Edit and Easy Pulse tabs are addressed by fixed indexes 0 and 1.
    ''' </summary>
    Private INTTabControl_EasyEdit As Integer = 0                       'Easy EditのTabControlのIndex
    Private INTTabControl_EasyPulse As Integer = 1                      'Easy PulseのTabControlのIndex
    Private INTMeisaiGyoTyousei As Integer = 2                          '詳細タブの行数を調節する行の番号のデータ

    Private strEasyEdit_Pulse_ThisChannelNo As String
    Private strToolType As String
    Private INTToolType_Straight As Integer = 0                         'ストレートタイプ
    Private INTToolType_Angle As Integer = 1                            'アングルタイプ
    Private intTabControl_EasyEdit_EasyPulse_BeforeIndex As Integer     'PreviewKeyDownイベントで使用するTabControlのIndex
    Private blnSyoriFlag As Boolean

    Private blEasyEditDebug As Boolean = True
    ''' <summary>
    ''' All five tables hold nine entries each, so an index from 0 to 8 is in range for every one;
    ''' for example, index 4 gives run times 9 (S) and 10 (A), slope 6, seat torque 0.35 and
    ''' adjustment 0.
    ''' </summary>
    Private intEasyPulse_RunTime_S() As Integer = {5, 6, 7, 8, 9, 10, 11, 12, 13}
    Private intEasyPulse_RunTime_A() As Integer = {6, 7, 8, 9, 10, 11, 13, 15, 17}
    Private intEasyPulse_DriveSlope() As Integer = {20, 15, 12, 9, 6, 5, 4, 3, 2}
    Private dblEasyPulse_SeatTrq() As Double = {0.2, 0.25, 0.3, 0.33, 0.35, 0.4, 0.45, 0.5, 0.55}
    Private intEasyPulse_Adjustment() As Integer = {14, 11, 8, 4, 0, -4, -8, -11, -14}

    Private blnEasyPulse_MoniVisible As Boolean = False
    Private blnPulseKinsiTool As Boolean = False
    Private blnPulseTool As Boolean = False
    Private blnPulseOnlyTool As Boolean = False
    Private blnPluseToolS1050P As Boolean = False

    Private spdDataModelSheet As FarPoint.Win.Spread.Model.DefaultSheetDataModel    '2015/06/15 追加
    Private spdStyleModelSheet As FarPoint.Win.Spread.Model.DefaultSheetStyleModel   '2015/06/15 追加

    Private _fm As clsFormOption                                                    '2015/07/02 追加

    Private Const STR_SEC As String = "sec"                                         '2015/08/10 追加
    ''' <summary>
    ''' Data starts one column to the right of the unit column (2 + 1 = 3).
    ''' </summary>
    Private Const SHEET_UNIT_COL As Integer = 2     'ユニットを表示している列       '2015/08/10 追加
    Private Const SHEET_ST_COL As Integer = 3       'データを表示しはじめる列       '2015/08/10 追加

#Region "工具交換処理2016/03/14"
    ''' <summary>
    ''' 工具交換処理
    ''' </summary>
    ''' <remarks></remarks>
    Private _MyControl As frmProgramParameterSetup_Control
#End Region
    Private _ModelFunctionLimit As Models.ModelFunctionLimit
    Private objPreviousValues As Object

    ''' <summary>
    ''' The designer's InitializeComponent creates the control fields, so any code that touches them
    ''' before this call would find them Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call; the finalizer path
        ' (disposing False) leaves managed objects alone, and a form with no components has a
        ' Nothing container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths.
        MyBase.Dispose(disposing)
    End Sub
End Class
