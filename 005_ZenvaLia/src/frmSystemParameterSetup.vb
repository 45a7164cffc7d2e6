' Holds the controls, working fields and constants of a Windows Forms dialog with OK, Cancel and
' one other button, three radio buttons, two table layout panels and a FarPoint Spread grid with
' its sheet view. The constructor builds the controls through InitializeComponent, and Dispose
' releases the components container before the base form's disposal.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports Infragistics.Win.UltraWinEditors
Imports System
Imports System.Collections
Imports ActiproSoftware.Windows.Themes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSystemParameterSetup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet As FarPoint.Win.Spread.SheetView

#Region "フォームモジュール定数・変数"
    Public PIdx As Integer
    Public SIdx As Integer
    Private grFlag As Integer

    ' 新規解析処理に入る時、初期値の動的配列用変数
    Private hd(3) As String             ' ヘッダー情報
    Private hd2_a As New ArrayList      ' ヘッダー情報関連
    Private lgKensaErrMsg() As String  'Msg出力用変数

    Private chgMsgOn As Boolean
    ' 親フォームのインターフェイス
    Private _fm As clsFormOption
    Private blnPulseOnlyTool As Boolean = False

    'データモデルの宣言
    Private spdDataModelSheet As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    Private spdStyleModelSheet As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
    '2016.03.14 Add Start
    Private checkType4ByMyFrm As Boolean = False
    '2016.03.14 Add End
    ''' <summary>IDセルの数（アンマスクによる）</summary>
    Private Const INT_IDPOSITION_COUNT As Integer = 25

    Private SysParaPrev As STR_SYSPARA
    Private bInitial As Boolean

    Private Const INTHideRowPC1RowCount As Integer = 6 'PC出力1の隠し項目の行数
    '//項目の列
    Private Const INTNameCol As Integer = 1
    ''' <summary>
    ''' With names in column 1 and values in column 3, a row's value sits two columns right of its
    ''' name.
    ''' </summary>
    Private Const INTValCol As Integer = 3

    '20130227 机上デバック start
    '// 2013/02/13 Handy2000から流用(Handy2000:デバイス設定の追加)-------------------- start
    Private STRSelDevice_Handy2000 As String() = New String() {"PRINTER", "PC DATA OUT", "NON"}
    ''' <summary>
    ''' Both device lists begin with "PRINTER" then "PC DATA OUT", so indices 0 and 1 mean the same
    ''' device in either list; index 2 is "NON" in the three-entry list but "MANAGEMENT" in the
    ''' five-entry list.
    ''' </summary>
    Private STRSelDevice_Handy2000Lite As String() = New String() {"PRINTER", "PC DATA OUT", "MANAGEMENT", "BARCODE READER", "OPEN PROTOCOL"}
    '// 2013/02/13 Handy2000から流用(Handy2000:デバイス設定の追加) end
    '20130227 机上デバック end

    '' 2015.05.15 トルク勾配①② Start -----
    Private Const INT_INITDATA_TRQ_RAMP_GAIN As Integer = 100
    ' 2015 トルク勾配①② End   -----

    Private objPreviousValues As Object

#End Region

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent runs, so it must come
    ''' before any use of them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose, not from finalization, and only
        ' when it was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
