' Declares the controls and per-form state of a Windows Forms dialog as one part of a partial
' class, along with its constructor and Dispose override. The fixed-size arrays are sized in
' matching pairs: the two 70-entry control tables match a 70-entry switch array, and the two
' 1009-entry fieldbus tables match a 1009-entry string array. The constructor runs
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports Hnr2K
Imports Modbus

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets handler methods bind to them through Handles clauses;
    ''' assigning a new control to one of these fields moves those handlers from the old control to
    ''' the new one.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControlIO As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonNG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOK As System.Windows.Forms.RadioButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonSt As System.Windows.Forms.Button
    Friend WithEvents ButtonEn As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelMoni As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBoxDataDisp As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonHEX As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonASCII As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonDispClear As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBoxDataFormatOut As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonOutAscii As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOut16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOut10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOut2 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBoxDataFormatIn As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonInAscii As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonIn16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonIn10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonIn2 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents RadioButtonBigEndianOUT As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLittleEndianOUT As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLittleEndianIN As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each FpSpread field here sits next to a SheetView field with a similar name, so the grids
    ''' come in FpSpread/SheetView pairs.
    ''' </summary>
    Friend WithEvents FpSpreadCtlIN As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_CtlIN As FarPoint.Win.Spread.SheetView
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FpSpreadCtlOUT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_CtlOUT As FarPoint.Win.Spread.SheetView
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FpSpreadVirtualOUT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_VirtualOUT As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadVirtualIN As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_VirtualIN As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadVIN As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_VIN As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadFieldbusIN As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_FieldbusIN As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadFieldbusOUT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_FieldbusOUT As FarPoint.Win.Spread.SheetView
    Friend WithEvents RadioButtonBigEndianIN As System.Windows.Forms.RadioButton

    Public PIdx As Integer
    Public SIdx As Integer

    Private hd_2 As String()
    Private hd2_2 As String()
    Private hd4 As String()
    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so 0 To 69 gives 70 elements, the same count as
    ''' ctlInSw below; a loop that shares one index across these arrays must stay within 0..69.
    ''' </summary>
    Private tblCtlIn(0 To 69) As Integer
    Private tblCtlOut(0 To 69) As Integer
    ''' <summary>
    ''' 16 * 63 is 1008, so each fieldbus table holds 1009 elements indexed 0..1008, matching
    ''' fieldbusSw; changing one bound without the others breaks that one-to-one indexing.
    ''' </summary>
    Private tblFieldbusIn(0 To (16 * 63)) As UInteger
    Private tblFieldbusOut(0 To (16 * 63)) As UInteger
    Private timerFlag As Boolean
    Private svSw As Integer
    Public VFlag As Integer
    Private startOn As Boolean
    Private ctlInSw(0 To 69) As Integer
    ''' <summary>
    ''' 0 To 165 gives 166 entries, indexed 0..165.
    ''' </summary>
    Private vInSw(0 To 165) As Integer
    Private cwFlag As Boolean
    Private vwFlag As Boolean


    Private hnrVIO As mbVirtualIO
    Private hnrIO As mbInOut
    Private hnrFieldbus As mbFieldBus
    ''' <summary>
    ''' The literal upper bound 1008 equals the 16 * 63 used for the two fieldbus tables, so indexes
    ''' line up across all three arrays.
    ''' </summary>
    Private fieldbusSw(0 To 1008) As String

    Private Const CNT_1LINE As Integer = 16

    Private m_strHexWord() As String
    Private m_strNoDisp() As String
    Const BYTE_NUM_HEX As Integer = 127
    Const BYTE_NUM_HI_BIT As Integer = 128

    Private m_resultInputArr() As UInt16
    Private m_resultOutputArr() As UInt16

    Const OUTSIDE_OUT_NAME = "OUT"
    Const OUTSIDE_RELAY_OUT_NAME = "RELAY OUT"
    Const OUTSIDE_REMOTE_OUT_NAME = "REMOTE OUT"
    Const VIN_INDEX As Integer = 9

    Private nTabSelectedIndex As Integer                            'タブで選択されているボタンを保存

    Private _fm As clsFormOption
    Private hnrSysPara As Hnr2K.mbSysParam
    Private m_strIdPosition As String = ""
    Const MAX_ID_POSITION_LEN As Integer = 25
    Private m_nVinDataPT As Integer = 0
    Private m_bVinDataFG As Boolean = False    'データ部のCAN受信ＯＫ（ＴＲＵＥ）／ＮＧ(FALSE)フラグ
    ''' <summary>
    ''' The second dimension runs 0..25 because MAX_ID_POSITION_LEN is 25, giving 26 slots per row;
    ''' the first dimension's size comes from MAX_VIN_CNT.
    ''' </summary>
    Private m_enVinData(MAX_VIN_CNT, MAX_ID_POSITION_LEN) As Integer
    Private m_estrASCII() As String
    ''' <summary>
    ''' A single bound of 2 allocates three strings, at indexes 0, 1 and 2.
    ''' </summary>
    Private m_estrSheetVIN(2) As String

    Private sysInfo As Hnr2K.mbSysInfo

    Private OnColor As System.Drawing.Color
    Private OffColor As System.Drawing.Color
    ''' <summary>
    ''' BitmapWriteData, blnChangeFlag and strChangeData all use bound 100, giving 101 entries each,
    ''' so one index can address all three arrays in parallel.
    ''' </summary>
    Private BitmapWriteData(100) As STR_BITMAPWRITEDATA
    Private blnChangeFlag(100) As Boolean
    Private strChangeData(100) As String

    ''' <summary>
    ''' Each of these six STR_FIELD arrays has bound 230, so 231 entries, in an input group of three
    ''' and an output group of three.
    ''' </summary>
    Private typInpGai(230) As STR_FIELD
    Private typInpBit(230) As STR_FIELD
    Private typInpData(230) As STR_FIELD
    Private typOutGai(230) As STR_FIELD
    Private typOutBit(230) As STR_FIELD
    Private typOutData(230) As STR_FIELD

    Private fReceiveBarcode As Boolean
    Private nVINReadMode As Integer
    Private nFieldbusInMode As Integer
    Private nFieldbusOutMode As Integer

    ''' <summary>
    ''' Bound 1 gives room for two Thread references, at indexes 0 and 1.
    ''' </summary>
    Private ThreadP(1) As System.Threading.Thread
    Private ThreadInterval As Integer
    Private ThreadCount As Integer
    Private ThreadReq As Integer
    Private ThreadTimerMode As Integer
    Private ThreadFinal As Integer
    Private ThreadReq1Prm1 As Integer
    Private ThreadReq1Prm2 As Integer
    Private ThreadReq1Prm3 As Integer

    Private pDataBuffer As modMbRegister

    Private intInpByteArray() As UInteger
    '' <summary>BitPickUp関数のbolUPDownの入力値。High。</summary>
    Private Const BL_HI As Boolean = True
    '' <summary>BitPickUp関数のbolUPDownの入力値。Low。</summary>
    Private Const BL_LO As Boolean = False

    Private intOutByteArray() As UInteger

    ''' <summary>
    ''' Any logic added to this constructor belongs after this call, because the designer-generated
    ''' initialization must run before the WithEvents control fields can be used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container can be Nothing when no components were registered, so this
        ' check avoids a NullReferenceException. When disposing is False, as on the finalizer
        ' path, managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs whatever the value of disposing, so the Form's own cleanup always
        ' takes place.
        MyBase.Dispose(disposing)
    End Sub

End Class
