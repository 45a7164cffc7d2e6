' Declares the designer part of a Windows Forms class that shows statistics results. It holds the
' child controls as WithEvents fields: buttons, radio buttons, combo boxes, labels, panels,
' splitters, two C1 charts and two FarPoint spreads. It also holds private state fields for
' judgement values, statistics numbers and strings, units, decimal places and scroll position. A
' Dispose override releases the designer's component container before the base form disposes
' itself. Because the class is Partial, every field here belongs to the same single type as any
' other declaration of the class.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports C1.Win.C1Chart

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStatisticsResultView
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even when releasing the components throws, so
        ' the form's own handle and resources are still freed.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone. The Nothing check covers a form whose designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Assigning
    ''' a different object to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents TableLayoutPanel03 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel06 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents ButtonPri As System.Windows.Forms.Button
    Friend WithEvents ButtonFR As System.Windows.Forms.Button
    Friend WithEvents ButtonCtlRead As System.Windows.Forms.Button
    Friend WithEvents ButtonFW As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel07 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel01 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBoxDataSelect As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTRQANG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonANG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTRQ As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxCH As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxID As System.Windows.Forms.ComboBox
    Friend WithEvents lblCH As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonFF As System.Windows.Forms.Button
    Friend WithEvents ButtonF As System.Windows.Forms.Button
    Friend WithEvents ButtonB As System.Windows.Forms.Button
    Friend WithEvents ButtonBB As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents C1Chart2 As C1.Win.C1Chart.C1Chart
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FpSpreadJudge As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Judge As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadResult As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Result As FarPoint.Win.Spread.SheetView


    ''' <summary>
    ''' Both are public and writable by any caller, and they start at 0 like any Integer field.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer


    '//---2023/2/15
    Private m_bInit As Boolean
    ''' <summary>
    ''' Boolean fields start as False, so the form counts as not loaded until code sets this flag.
    ''' </summary>
    Private m_bLoad As Boolean
    Private pStsCheck As Hnr2K.mbStatistics

    ''' <summary>
    ''' As an Integer literal, &amp;H80000000 is -2147483648 (Integer.MinValue), the lowest value an
    ''' Integer can hold.
    ''' </summary>
    Private Const INT_NODATA As Integer = &H80000000      'No Data

    Private m_nTargetID As Integer
    Private m_nTargetCH As Integer
    Private m_nStatSelect As Integer
    Private m_nTrendMon As Integer
    Private m_nSubGSize As Integer
    Private m_nSampleSize As Integer

    Private m_strStatSelect As String
    Private m_strTrendMon As String


    Private m_nStatValid As Integer      '統計表 - 表示データ数（制御図は最新から19個表示）
    Private m_nTrendValid As Integer     '統計表 - トレンド

    '統計表 - 判定値
    Private m_enTrqJudgeDataH() As Integer
    ''' <summary>
    ''' These array fields and the ones below are declared without bounds, so each is Nothing until
    ''' it is sized with ReDim or assigned. Indexing one before that raises a
    ''' NullReferenceException.
    ''' </summary>
    Private m_enTrqJudgeDataL() As Integer
    Private m_enAngJudgeDataH() As Integer
    Private m_enAngJudgeDataL() As Integer
    Private m_estrTrqJudgeData() As String
    Private m_estrAngJudgeData() As String
    Private m_enTrqJudgeStat() As Integer
    Private m_enAngJudgeStat() As Integer

    '統計表 - 統計データ数値
    Private m_edblTrqStatData() As Double
    Private m_edblAngStatData() As Double

    '統計表 - 統計データ文字列
    Private m_estrTrqStatData() As String
    Private m_estrAngStatData() As String
    Private m_estrTrqStatUnit() As String
    Private m_estrAngStatUnit() As String

    '統計表 - 統計データ（制御図）
    Private m_eoChart() As C1Chart
    ''' <summary>
    ''' These string arrays are also Nothing at construction.
    ''' </summary>
    Private m_strSheetJudge() As String
    Private m_strJudgeMsg() As String
    Private m_strStatSelectMsg() As String
    Private m_strC1Chart1() As String
    Private m_strC1Chart2() As String

    '現在表示位置
    Private m_nScrollTop As Integer
    ''' <summary>
    ''' The scroll position fields start at 0.
    ''' </summary>
    Private m_nScrollLeft As Integer
    Private m_nDataSelectType As Integer

    Private m_nS_PRM_UNIT As Integer    '//---2024/1/17
    Private m_dtErrDateTime As DateTime  '//---2024/1/22

    Private m_nAngDP() As Integer
    Private m_nTrqDP() As Integer

    '//---2025/1/17
    Private m_dblTrqBai() As Double
    Private m_dblAngBai() As Double
    Private m_strTrqUnit() As String
    Private m_strAngUnit() As String
    ''' <summary>
    ''' This flag starts as False until code sets it.
    ''' </summary>
    Private blnDataEnabled As Boolean   '//---2025/1/28

    '//---2025/1/31
    Dim _fm As clsFormOption
    ''' <summary>
    ''' Like the other array fields, this one is Nothing until it is assigned.
    ''' </summary>
    Private m_estrCsvHeader() As String

    '//---2025/2/28
    Private m_eoStatTrend() As StatTrend
    Private m_nTrendDataCount As Integer

End Class
