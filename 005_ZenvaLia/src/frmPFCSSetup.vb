' A settings form for the PFCS link of one project spindle, selected by PIdx and SIdx. readData
' copies datPFCSSetup into check boxes, text boxes and combo boxes, and the OK handler parses them
' back into the spindle's PFCSSetupData. Four parallel ArrayLists are indexed by each control's
' Tag, whose values follow the enmPFCSData ordinals, and they hold the format, minimum, maximum
' and baseline value of each field. setComponentData must fill them before any handler reads them.
' Typed text is cleaned in TextChanged, reformatted on Leave and range-checked on Validated, and
' fields that differ from the baseline are shown in bold.
Option Explicit On


Public Class frmPFCSSetup
  '***************************************************************************
  ' Function  : PFCS SET UP への設定変更
  '***************************************************************************

#Region "Enum Data"

  ''' <summary>
  ''' Ordinals are the indexes into alFormat, alMinVal, alMaxVal and alPrvVal, and they are matched
  ''' against control Tag values. For example, Leave compares a Tag with DESTINATION_IP_ADDRESS (3)
  ''' and PFCS_MACHIN_ID (11), so reordering members shifts every lookup.
  ''' </summary>
  Enum enmPFCSData
    PFCS_SELECT                  '0
    EH2_PORT_NUMBER              '1
    MACHINE_ID_SELECT            '2
    DESTINATION_IP_ADDRESS       '3
    DESTINATION_PORT_NUMBER      '4
    TIMEOUT_WAITING_FOR_ACK      '5
    TIMEOUT_RECEIVED_ACK_FROM_PFCS '6
    TIMEOUT_TIME_TO_CONNECT      '7
    RETRY_RECEIVED_NAK           '8
    RETRY_TIME_OUT               '9
    AVI_BARCODE_SELECT           '10
    PFCS_MACHIN_ID               '11
  End Enum

  ''' <summary>
  ''' sOFF = 0 and sON = 1; check box states are stored in the setup structure as these integers
  ''' through CInt.
  ''' </summary>
  Enum enmSW
    sOFF
    sON
  End Enum

#End Region

#Region "Public Declarations"
  '------------------------------------=============================
  '   Public Declarations
  '------------------------------------=============================
  Public PIdx As Integer
  ''' <summary>
  ''' PIdx and SIdx index GL_System.Project(...).Spindle(...) in FormClosing, OK and
  ''' ReDrawAfterUpload, so they must be set before any of those run.
  ''' </summary>
  Public SIdx As Integer
#End Region

#Region "Private Declarations"
  '------------------------------------=============================
  '   Private Declarations
  '------------------------------------=============================
  Private chgMsgOn As Boolean

  ''' <summary>
  ''' Set while TextChanged rewrites Text, so the nested TextChanged, Leave, Validated and other
  ''' guarded handlers return at once instead of reacting to the program's own edits.
  ''' </summary>
  Private nowProcessed As Boolean = False

  ''' <summary>
  ''' Working copy that readData displays and the OK handler fills and stores.
  ''' </summary>
  Private datPFCSSetup As STR_PFCS_SETUP
  ''' <summary>
  ''' Baseline for comparison; setComponentData copies its fields into alPrvVal, and any field
  ''' differing from it is drawn bold.
  ''' </summary>
  Private datPFCSSetupPrev As STR_PFCS_SETUP

  ''' <summary>
  ''' Each list gets exactly one entry per enmPFCSData member, in enum order. The format string also
  ''' sets MaxLength through its character count and is used with ToString to reformat numbers.
  ''' </summary>
  Private alFormat As ArrayList                           ' TexBox Format
  Private alMinVal As ArrayList                           ' TextBox Minimum Value 
  Private alMaxVal As ArrayList                            ' TextBox Maximum Value 
  Private alPrvVal As ArrayList                           ' Current Value 
  Private DEFAULT_COLOR As Color = Color.White
  Private ERROR_COLOR As Color = Color.LightCoral
#End Region

  Private _fm As clsFormOption

  ''' <summary>
  ''' Captured on Enter and written back when Leave or Validated rejects the new text.
  ''' </summary>
  Private txtBeforeData As String ' 変更前のデータ（テキストリーセット用） 

  ''' <summary>
  ''' Set on Enter and cleared by the next Click, so only the first click into a box selects its
  ''' whole text.
  ''' </summary>
  Private blnEnterFlag As Boolean = False

  Public Sub New()
    InitializeComponent()
    ' The Load handler is attached here rather than with Handles.
    AddHandler Me.Load, AddressOf frmPFCSSetup_Load
  End Sub

#Region "Form process"

  '***************************************************************************
  '   Description :   画面がアンロードされたときに発生
  '   Parameter(s)   : Sender    : Object  : このメソッドが呼び出される原因となったオブジェクト
  '                    E         : FormClosingEventArgs : イベントデータを格納している
  '***************************************************************************
  Private Sub frmPFCSSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Do you want to close this window ?
    If Me.chgMsgOn = True And GL_CloseFlag = False Then
      ' Any answer other than Yes cancels the close. The Return also skips the flag reset below,
      ' so the spindle flag stays set while the form remains open.
      If gMsgOut(44, "") <> DialogResult.Yes Then
        e.Cancel = True
        Return
      End If
    End If

    ' Reset Flag
    GL_System.Project(PIdx).Spindle(SIdx).frmPFCSSetup_Flag = False
    gFrmPosSize(Me, 1, 0, -1)
  End Sub

  '***************************************************************************
  '  Description : 現在のデータを画面に設定する
  '  Parameter   : None
  '***************************************************************************
  Private Sub readData()
    ' PFCS
    If datPFCSSetup.PFCS_SELECT = CInt(enmSW.sON) Then
      CheckBox_PFCS_SELECT.Checked = True
    Else
      CheckBox_PFCS_SELECT.Checked = False
    End If
    TextBox_EH2_PORT_NUMBER.Text = CStr(datPFCSSetup.EH2_PORT_NUMBER)
    '
    If datPFCSSetup.MACHINE_ID_SELECT = CInt(enmSW.sON) Then
      CheckBox_MACHINE_ID_SELECT.Checked = True
    Else
      CheckBox_MACHINE_ID_SELECT.Checked = False
    End If
    ' DEVICE_SELECT is used directly as the zero-based item index.
    ComboBox_DEVICE_SELECT.SelectedIndex = datPFCSSetup.DEVICE_SELECT
    '
    TextBox_IP_ADDRESS.Text = CStr(datPFCSSetup.DESTINATION_IP_ADDRESS1) + "." + CStr(datPFCSSetup.DESTINATION_IP_ADDRESS2) + "." + CStr(datPFCSSetup.DESTINATION_IP_ADDRESS3) + "." + CStr(datPFCSSetup.DESTINATION_IP_ADDRESS4)
    TextBox_PORT_NUMBER.Text = CStr(datPFCSSetup.DESTINATION_PORT_NUMBER)
    '
    TextBox_WAITING_FOR_ACK.Text = CStr(datPFCSSetup.TIMEOUT_WAITING_FOR_ACK)
    TextBox_RECEIVED_ACK.Text = CStr(datPFCSSetup.TIMEOUT_RECEIVED_ACK_FROM_PFCS)
    TextBox_TIME_TO_CONNECT.Text = CStr(datPFCSSetup.TIMEOUT_TIME_TO_CONNECT)
    '
    ComboBox_RECEIVED_NAK.SelectedIndex = datPFCSSetup.RETRY_RECEIVED_NAK - 1
    ComboBox_TIME_OUT.SelectedIndex = datPFCSSetup.RETRY_TIME_OUT - 1
    '
    If datPFCSSetup.AVI_BARCODE_SELECT = CInt(enmSW.sON) Then
      CheckBox_AVI_BARCODE.Checked = True
    Else
      CheckBox_AVI_BARCODE.Checked = False
    End If
    TextBox_PFCS_MACHIN_ID.Text = datPFCSSetup.PFCS_MACHINE_ID
  End Sub

  '***************************************************************************
  '   Description :  データのロード時に、データ数やデータの入力制限や前のデータを格納しておく変数を設定する
  '   Parameter(s): None
  '***************************************************************************
  Private Sub setComponentData()
    ' New lists are built on every call, so ReDrawAfterUpload replaces the old baseline instead of
    ' appending to it.
    alFormat = New ArrayList()
    alMinVal = New ArrayList()
    alMaxVal = New ArrayList()
    alPrvVal = New ArrayList()

    ' PFCS 
    alFormat.Add("0") ' 0
    alMinVal.Add("0")
    alMaxVal.Add("1")
    ' The baseline is stored as a number, and comparisons use ToString, so 1 matches text "1".
    alPrvVal.Add(datPFCSSetupPrev.PFCS_SELECT)

    alFormat.Add("####0") ' 1
    alMinVal.Add("0")
    alMaxVal.Add("65535")
    ' "####0" is 5 characters long, which is just enough for 65535.
    TextBox_EH2_PORT_NUMBER.MaxLength = alFormat(1).ToString.Length
    alPrvVal.Add(datPFCSSetupPrev.EH2_PORT_NUMBER)

    alFormat.Add("0") ' 2
    alMinVal.Add("0")
    alMaxVal.Add("1")
    alPrvVal.Add(datPFCSSetupPrev.MACHINE_ID_SELECT)

    alFormat.Add("##0.##0.##0.##0") ' 3
    alMinVal.Add("0")
    alMaxVal.Add("255")
    TextBox_IP_ADDRESS.MaxLength = alFormat(3).ToString.Length
    '
    alPrvVal.Add(CStr(CStr(datPFCSSetupPrev.DESTINATION_IP_ADDRESS1) + "." + CStr(datPFCSSetupPrev.DESTINATION_IP_ADDRESS2) + "." + CStr(datPFCSSetupPrev.DESTINATION_IP_ADDRESS3) + "." + CStr(datPFCSSetupPrev.DESTINATION_IP_ADDRESS4)))

    alFormat.Add("####0") ' 4
    alMinVal.Add("0")
    alMaxVal.Add("65535")
    TextBox_PORT_NUMBER.MaxLength = alFormat(4).ToString.Length
    alPrvVal.Add(datPFCSSetupPrev.DESTINATION_PORT_NUMBER)

    ' Timeouts accept 1 to 99; "#0" limits the box to 2 characters.
    alFormat.Add("#0") ' 5
    alMinVal.Add("1")
    alMaxVal.Add("99")
    TextBox_WAITING_FOR_ACK.MaxLength = alFormat(5).ToString.Length
    alPrvVal.Add(datPFCSSetupPrev.TIMEOUT_WAITING_FOR_ACK)

    alFormat.Add("#0") ' 6
    alMinVal.Add("1")
    alMaxVal.Add("99")
    TextBox_RECEIVED_ACK.MaxLength = alFormat(6).ToString.Length
    alPrvVal.Add(datPFCSSetupPrev.TIMEOUT_RECEIVED_ACK_FROM_PFCS)

    alFormat.Add("#0") ' 7
    alMinVal.Add("1")
    alMaxVal.Add("99")
    TextBox_TIME_TO_CONNECT.MaxLength = alFormat(7).ToString.Length
    alPrvVal.Add(datPFCSSetupPrev.TIMEOUT_TIME_TO_CONNECT)

    ' The retry fields are combo boxes, so no MaxLength is set; the limits 1 to 9 describe the
    ' item range.
    alFormat.Add("0") ' 8
    alMinVal.Add("1")
    alMaxVal.Add("9")
    alPrvVal.Add(datPFCSSetupPrev.RETRY_RECEIVED_NAK)

    alFormat.Add("0") ' 9
    alMinVal.Add("1")
    alMaxVal.Add("9")
    alPrvVal.Add(datPFCSSetupPrev.RETRY_TIME_OUT)

    alFormat.Add("0") ' 10
    alMinVal.Add("0")
    alMaxVal.Add("1")
    alPrvVal.Add(datPFCSSetupPrev.AVI_BARCODE_SELECT)

    ' Four spaces give MaxLength 4. The empty limits cannot be parsed as numbers, so Validated
    ' handles Tag 11 by padding instead of range checking.
    alFormat.Add("    ") ' 11
    alMinVal.Add("")
    alMaxVal.Add("")
    TextBox_PFCS_MACHIN_ID.MaxLength = alFormat(11).ToString.Length
    alPrvVal.Add(datPFCSSetupPrev.PFCS_MACHINE_ID)

  End Sub

  ''' <summary>
  ''' The PFCS check box gates all four panels at once, so turning it off disables every other
  ''' setting.
  ''' </summary>
  Private Sub setComponentEnable()
    If CheckBox_PFCS_SELECT.Checked = True Then
      Panel_BASIC_FUNCTION.Enabled = True
      Panel_DESTINATION.Enabled = True
      Panel_TIME_OUT.Enabled = True
      Panel_RETRY.Enabled = True
    Else
      Panel_BASIC_FUNCTION.Enabled = False
      Panel_DESTINATION.Enabled = False
      Panel_TIME_OUT.Enabled = False
      Panel_RETRY.Enabled = False
    End If
  End Sub

  '***************************************************************************
  '   Description :  アップロード後のデータを再描画する
  '   Parameter(s): None
  '***************************************************************************
  Public Sub ReDrawAfterUpload()
    ' The baseline is reloaded from the spindle's PFCSSetupDataPrev and the lists rebuilt before
    ' the comparisons, because the comparisons read alPrvVal. Each field's bold state is then
    ' recomputed against the new baseline.
    datPFCSSetupPrev.Init()
    Me.datPFCSSetupPrev = GL_System.Project(PIdx).Spindle(SIdx).PFCSSetupDataPrev
    setComponentData()
    checkComparisonTextData(TextBox_EH2_PORT_NUMBER, True)
    checkComparisonTextData(TextBox_PFCS_MACHIN_ID, True)
    checkComparisonTextData(TextBox_IP_ADDRESS, True)
    checkComparisonTextData(TextBox_PORT_NUMBER, True)
    checkComparisonTextData(TextBox_WAITING_FOR_ACK, True)
    checkComparisonTextData(TextBox_RECEIVED_ACK, True)
    checkComparisonTextData(TextBox_TIME_TO_CONNECT, True)
    checkComparisonComboData(ComboBox_RECEIVED_NAK, True)
    checkComparisonComboData(ComboBox_TIME_OUT, True)
  End Sub

#End Region

#Region "Button Click Event"

  '***************************************************************************
  '   Description     :   OkButton のクリックイベント
  '   Parameter(s)    :   Sender    : Object   : このメソッドが呼び出される原因となったオブジェクト
  '                       e         : EventArgs: イベントデータを格納している
  '***************************************************************************
  Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
    ' Input is validated first, then the user confirms with a Yes/No message; either failing
    ' leaves the form open with nothing written.
    If Not Me.checkInputData() Then
      Return
    End If
    If gMsgOut(43, "") <> DialogResult.Yes Then
      Return
    End If

    ' --- PFCS ---
    If Me.CheckBox_PFCS_SELECT.Checked = True Then
      datPFCSSetup.PFCS_SELECT = CInt(enmSW.sON)
    Else
      datPFCSSetup.PFCS_SELECT = CInt(enmSW.sOFF)
    End If

    datPFCSSetup.EH2_PORT_NUMBER = Integer.Parse(Me.TextBox_EH2_PORT_NUMBER.Text)
    '
    If Me.CheckBox_MACHINE_ID_SELECT.Checked = True Then
      datPFCSSetup.MACHINE_ID_SELECT = CInt(enmSW.sON)
    Else
      datPFCSSetup.MACHINE_ID_SELECT = CInt(enmSW.sOFF)
    End If
    '
    Dim ipAdress() As String = Me.TextBox_IP_ADDRESS.Text.Split(New Char() {Convert.ToChar(".")})
    datPFCSSetup.DESTINATION_IP_ADDRESS1 = Integer.Parse(ipAdress(0))
    datPFCSSetup.DESTINATION_IP_ADDRESS2 = Integer.Parse(ipAdress(1))
    datPFCSSetup.DESTINATION_IP_ADDRESS3 = Integer.Parse(ipAdress(2))
    datPFCSSetup.DESTINATION_IP_ADDRESS4 = Integer.Parse(ipAdress(3))

    datPFCSSetup.DESTINATION_PORT_NUMBER = Integer.Parse(Me.TextBox_PORT_NUMBER.Text)
    '
    datPFCSSetup.TIMEOUT_WAITING_FOR_ACK = Integer.Parse(Me.TextBox_WAITING_FOR_ACK.Text)
    datPFCSSetup.TIMEOUT_RECEIVED_ACK_FROM_PFCS = Integer.Parse(Me.TextBox_RECEIVED_ACK.Text)
    datPFCSSetup.TIMEOUT_TIME_TO_CONNECT = Integer.Parse(Me.TextBox_TIME_TO_CONNECT.Text)
    '
    datPFCSSetup.RETRY_RECEIVED_NAK = Integer.Parse(CStr(Me.ComboBox_RECEIVED_NAK.SelectedItem))
    datPFCSSetup.RETRY_TIME_OUT = Integer.Parse(CStr(Me.ComboBox_TIME_OUT.SelectedItem))
    '
    If Me.CheckBox_AVI_BARCODE.Checked = True Then
      datPFCSSetup.AVI_BARCODE_SELECT = CInt(enmSW.sON)
    Else
      datPFCSSetup.AVI_BARCODE_SELECT = CInt(enmSW.sOFF)
    End If

    datPFCSSetup.DEVICE_SELECT = ComboBox_DEVICE_SELECT.SelectedIndex
    datPFCSSetup.PFCS_MACHINE_ID = Me.TextBox_PFCS_MACHIN_ID.Text

    ' The whole structure is stored first, and then its Update member is set to sON on the stored
    ' copy.
    GL_System.Project(PIdx).Spindle(SIdx).PFCSSetupData = datPFCSSetup
    GL_System.Project(PIdx).Spindle(SIdx).PFCSSetupData.Update = CInt(enmSW.sON)

    ' Closing raises FormClosing, which asks for confirmation only when chgMsgOn is set and
    ' GL_CloseFlag is not.
    Me.Close()
  End Sub

  '***************************************************************************
  '   Description     :   CancelButton のクリックイベント
  '   Parameter(s)    :   Sender    : Object   : このメソッドが呼び出される原因となったオブジェクト
  '                       e         : EventArgs: イベントデータを格納している
  '***************************************************************************
  Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click
    Me.Close()
  End Sub

#End Region

#Region "用"

  '***************************************************************************
  '  Description : 入力限界の確認
  '  Parameter   : なし
  '  Attention   : なし
  '***************************************************************************
  Private Function checkInputData() As Boolean
    ' Only the five numeric text boxes are checked, and the check stops at the first failure,
    ' which has already shown its own message. The IP address and machine ID depend on the Leave
    ' and Validated checks.
    Dim rst As Boolean = False
    Dim errorCnt As Integer

    errorCnt = 0

    If Not Me.checkInputTextNumData(Me.TextBox_EH2_PORT_NUMBER) Then Return rst
    If Not Me.checkInputTextNumData(Me.TextBox_PORT_NUMBER) Then Return rst
    If Not Me.checkInputTextNumData(Me.TextBox_WAITING_FOR_ACK) Then Return rst
    If Not Me.checkInputTextNumData(Me.TextBox_RECEIVED_ACK) Then Return rst
    If Not Me.checkInputTextNumData(Me.TextBox_TIME_TO_CONNECT) Then Return rst

    If errorCnt = 0 Then
      rst = True
    Else
      gMsgOut(3, "")
    End If

    Return rst
  End Function

  ''' <summary>
  ''' Looks up limits by the box's Tag and rejects non-numeric text with message 174. Out-of-range
  ''' values color the box ERROR_COLOR and show message 3. That message is built from the fifth
  ''' comma-separated field of gMsgBoxData(3) plus the limits in the field's format, for example "[0
  ''' - 65535]" for a port or "[1 - 99]" for a timeout.
  ''' </summary>
  Private Function checkInputTextNumData(ByVal objVal As TextBox) As Boolean
    Dim rst As Boolean
    Dim tagIndex As Integer
    Dim maxVal As Decimal
    Dim minVal As Decimal
    Dim msgRep As String
    Dim elements() As String

    tagIndex = Integer.Parse(objVal.Tag)

    ' チェックを行うのは数値だけ
    If Not IsNumeric(objVal.Text) Then
      gMsgOut(174, "")
      Return False
    End If

    Try
      minVal = Decimal.Parse(alMinVal(tagIndex))
      maxVal = Decimal.Parse(alMaxVal(tagIndex))

      If (minVal > Decimal.Parse(objVal.Text)) Or (maxVal < Decimal.Parse(objVal.Text)) Then
        objVal.BackColor = ERROR_COLOR
        elements = gMsgBoxData(3).Split(New Char() {Convert.ToChar(",")})
        msgRep = elements(4) + "[" + minVal.ToString(CStr(alFormat(tagIndex))) + " - " + maxVal.ToString(CStr(alFormat(tagIndex))) + "]"
        gMsgOut(3, msgRep)
        rst = False
        Return rst
      End If
    Catch ex As Exception
      gMsgOut(174, "")
      rst = False
      Return rst
    End Try

    ' Default color
    objVal.BackColor = DEFAULT_COLOR

    Return True
  End Function

  '***************************************************************************
  '  Description :   input Data と 現在のシステムデータの比較
  '  Parameter   :   なし
  '  Attention   :   なし
  '**************************************************************************
  Private Function checkComparisonTextData(ByVal objVal As TextBox, Optional ByVal isSetBold As Boolean = False) As Boolean
    Dim rst As Boolean = False
    Dim tagIndex As Integer

    tagIndex = Integer.Parse(objVal.Tag)

    If alPrvVal(tagIndex).ToString = objVal.Text Then
      rst = True
    End If

    If isSetBold Then
      If rst Then
        setFontStyle(objVal, FontStyle.Regular)
      Else
        setFontStyle(objVal, FontStyle.Bold)
      End If
    End If

    Return rst
  End Function

  ''' <summary>
  ''' Compares the displayed item text, so a baseline RETRY_RECEIVED_NAK of 3 matches the item "3".
  ''' </summary>
  Private Function checkComparisonComboData(ByVal objVal As ComboBox, Optional ByVal isSetBold As Boolean = False) As Boolean
    Dim rst As Boolean = False
    Dim tagIndex As Integer

    tagIndex = Integer.Parse(objVal.Tag)

    If alPrvVal(tagIndex).ToString = objVal.Text Then
      rst = True
    End If

    If isSetBold Then
      If rst Then
        setFontStyle(objVal, FontStyle.Regular)
      Else
        setFontStyle(objVal, FontStyle.Bold)
      End If
    End If

    Return rst
  End Function

  Private Sub setFontStyle(ByVal objVal As Control, ByVal style As FontStyle)
    ' Returning when the style is already set avoids creating a new Font on every call.
    If objVal.Font.Style = style Then Return
    Dim oldFnt As Font = objVal.Font
    objVal.Font = New Font(oldFnt, style)
    ' A control that inherits its font returns the parent's instance, so the old font is disposed
    ' only when it is not the parent's.
    If objVal.Parent IsNot Nothing AndAlso oldFnt IsNot objVal.Parent.Font Then oldFnt.Dispose()
  End Sub

#End Region

#Region "Generic Event"
  Private Sub TextBox_PFCSxxx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_EH2_PORT_NUMBER.Click, TextBox_PORT_NUMBER.Click, TextBox_IP_ADDRESS.Click, TextBox_TIME_TO_CONNECT.Click, TextBox_RECEIVED_ACK.Click, TextBox_WAITING_FOR_ACK.Click, TextBox_PFCS_MACHIN_ID.Click

    If nowProcessed Then Return

    Dim col As TextBox = CType(sender, TextBox)

    ' A zero selection length means the user clicked rather than dragged, so the whole text is
    ' selected for overwriting.
    If blnEnterFlag And col.SelectionLength = 0 Then
      col.SelectAll()
    End If

    blnEnterFlag = False

  End Sub

  Private Sub TextBox_PFCSxxx_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_EH2_PORT_NUMBER.Enter, TextBox_PORT_NUMBER.Enter, TextBox_IP_ADDRESS.Enter, TextBox_TIME_TO_CONNECT.Enter, TextBox_RECEIVED_ACK.Enter, TextBox_WAITING_FOR_ACK.Enter, TextBox_PFCS_MACHIN_ID.Enter

    If nowProcessed Then Return

    Dim col As TextBox = CType(sender, TextBox)
    txtBeforeData = col.Text
    blnEnterFlag = True

  End Sub

  Private Sub TextBox_PFCSxxx_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_EH2_PORT_NUMBER.Leave, TextBox_PORT_NUMBER.Leave, TextBox_IP_ADDRESS.Leave, TextBox_TIME_TO_CONNECT.Leave, TextBox_RECEIVED_ACK.Leave, TextBox_WAITING_FOR_ACK.Leave, TextBox_PFCS_MACHIN_ID.Leave

    If nowProcessed Then Return

    Dim col As TextBox = CType(sender, TextBox)
    Dim tagIndex As Integer = Integer.Parse(col.Tag)
    Dim dblTmp As Double = 0

    ' The IP address and machine ID are not numbers, so they skip the reformatting below.
    If tagIndex = enmPFCSData.DESTINATION_IP_ADDRESS Or tagIndex = enmPFCSData.PFCS_MACHIN_ID Then
      If dblTmp.ToString(CStr(alFormat(tagIndex))).Length > alFormat(tagIndex).ToString.Length Then
        gMsgOut(173, "")
        col.Text = txtBeforeData
      End If
    Else
      ' Numbers are rewritten in the field's format, so "007" in a "####0" field becomes "7". A
      ' result longer than the format, such as "123" in a "#0" field, shows message 173 and
      ' restores the text from entry.
      If Double.TryParse(col.Text, dblTmp) Then
        If dblTmp.ToString(CStr(alFormat(tagIndex))).Length <= alFormat(tagIndex).ToString.Length Then
          col.Text = dblTmp.ToString(CStr(alFormat(tagIndex)))
        Else
          gMsgOut(173, "")
          col.Text = txtBeforeData
        End If
      Else
        ' Empty text is restored silently, while other non-numeric text first shows message 174.
        If col.Text <> "" Then gMsgOut(174, "")
        col.Text = txtBeforeData
      End If
    End If

  End Sub

  Private Sub TextBox_PFCSxxx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_EH2_PORT_NUMBER.TextChanged, TextBox_PORT_NUMBER.TextChanged, TextBox_IP_ADDRESS.TextChanged, TextBox_TIME_TO_CONNECT.TextChanged, TextBox_RECEIVED_ACK.TextChanged, TextBox_WAITING_FOR_ACK.TextChanged, TextBox_PFCS_MACHIN_ID.TextChanged

    If nowProcessed Then Return

    Dim col As TextBox = CType(sender, TextBox)
    Dim dblTmp As Double = 0
    Dim colIdx As Integer = Integer.Parse(col.Tag)
    Dim posStart As Integer = col.SelectionStart

    ' Tags 3 and 11 (IP address and machine ID) are free text and are not cleaned here.
    If colIdx = 3 Or colIdx = 11 Then Return

    ' Setting Text raises TextChanged again; the flag makes that nested call return at once.
    nowProcessed = True
    col.Text = Trim(col.Text)
    Try

      ' Keeps the first period and drops everything from after it through the last one; for
      ' example "1.2.3" has periods at 1 and 3, and Remove(2, 2) gives "1.3".
      If col.Text.IndexOf(".") <> col.Text.LastIndexOf(".") Then ' More than second period.
        col.Text = col.Text.Remove(col.Text.IndexOf(".") + 1, col.Text.LastIndexOf(".") - col.Text.IndexOf("."))
      End If

      If Double.TryParse(col.Text, dblTmp) Then
        Dim format() As String = Split(alFormat(colIdx).ToString, ".")
        Dim value() As String = Split(col.Text, ".")
        Dim diff As Integer

        ' None of the numeric formats in setComponentData contains a period, so for those fields
        ' any period is removed.
        If alFormat(colIdx).ToString.IndexOf(".") = -1 Then
          col.Text = col.Text.Replace(".", "")
        Else
          If col.Text.IndexOf(".") <> -1 Then
            diff = value(1).Length - format(1).Length
            If diff > 0 Then
              If posStart = col.Text.Length Then
                col.Text = col.Text.Remove(posStart - 1, 1)
              Else
                col.Text = col.Text.Remove(posStart, 1)
              End If
            End If
          End If
        End If

        ' If the integer part is longer than the format's, one character is removed. For example,
        ' typing a third digit into a "#0" field leaves the caret at 3, which equals format length
        ' + 1, so index 2 is removed and the caret moves back to 2.
        diff = value(0).Length - format(0).Length
        If diff > 0 Then
          If posStart = format(0).Length + 1 Then
            col.Text = col.Text.Remove(format(0).Length, 1)
            posStart = posStart - 1
          Else
            col.Text = col.Text.Remove(posStart, 1)
          End If

        End If

      End If
    Catch ex As Exception
    End Try

    ' These run outside the Try, so the caret is restored and the guard cleared even after an
    ' exception.
    col.SelectionStart = posStart
    nowProcessed = False

  End Sub

  Private Sub TextBox_PFCSxxx_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_EH2_PORT_NUMBER.Validated, TextBox_PORT_NUMBER.Validated, TextBox_IP_ADDRESS.Validated, TextBox_TIME_TO_CONNECT.Validated, TextBox_RECEIVED_ACK.Validated, TextBox_WAITING_FOR_ACK.Validated, TextBox_PFCS_MACHIN_ID.Validated

    If nowProcessed Then Return

    Dim col As TextBox = CType(sender, TextBox)
    Dim tagIndex As Integer = Integer.Parse(col.Tag)
    Dim minVal As Decimal
    Dim maxVal As Decimal
    Dim msgRep As String
    Dim elements() As String
    Dim aryIPAdress() As String
    Dim ipAdCol As Integer

    ' Every box except the machine ID refuses to be left empty and reverts to its value on entry.
    If (tagIndex <> enmPFCSData.PFCS_MACHIN_ID) Then
      If col.Text = "" Then col.Text = txtBeforeData
    End If

    ' Changed text clears any ERROR_COLOR left by checkInputTextNumData.
    If col.Text <> txtBeforeData Then
      col.BackColor = DEFAULT_COLOR
    End If

    ' The IP address needs exactly four parts, each parsed and kept within 0 to 255. A wrong
    ' count, an unparsable part or an out-of-range part shows message 175 and restores the text
    ' from entry.
    If tagIndex = CInt(enmPFCSData.DESTINATION_IP_ADDRESS) Then
      aryIPAdress = Me.TextBox_IP_ADDRESS.Text.Split(New Char() {Convert.ToChar(".")})
      If aryIPAdress.Length <> 4 Then
        gMsgOut(175, "")
        col.Text = txtBeforeData
        Return
      End If
      minVal = Decimal.Parse(alMinVal(tagIndex))
      maxVal = Decimal.Parse(alMaxVal(tagIndex))

      For ipAdCol = 0 To aryIPAdress.Length - 1
        Try
          If (minVal > Decimal.Parse(aryIPAdress(ipAdCol))) Or (maxVal < Decimal.Parse(aryIPAdress(ipAdCol))) Then
            gMsgOut(175, "")
            col.Text = txtBeforeData
            Return
          End If
        Catch ex As Exception
          gMsgOut(175, "")
          col.Text = txtBeforeData
          Return
        End Try
      Next ipAdCol
    Else
      If tagIndex = 11 Then
        ' The machine ID is padded to its four-character MaxLength, so "AB" becomes "AB" followed
        ' by two spaces.
        col.Text = col.Text.PadRight(4, " "c)
      Else
        minVal = Decimal.Parse(alMinVal(tagIndex))
        maxVal = Decimal.Parse(alMaxVal(tagIndex))
        ' An out-of-range numeric value shows the same range message as the OK check and reverts
        ' the text, but it does not set the error color.
        If (minVal > Decimal.Parse(col.Text)) Or (maxVal < Decimal.Parse(col.Text)) Then
          elements = gMsgBoxData(3).Split(New Char() {Convert.ToChar(",")})
          msgRep = elements(4) + "[" + minVal.ToString(CStr(alFormat(tagIndex))) + " - " + maxVal.ToString(CStr(alFormat(tagIndex))) + "]"
          gMsgOut(3, msgRep)
          col.Text = txtBeforeData
        End If
      End If
    End If

    ' Runs after any revert, so bold reflects the text that stays in the box.
    Me.checkComparisonTextData(col, True)
  End Sub

  '***************************************************************************
  ' Description  :   OnSelectedIndexChanged of ComboBoxControl
  ' Parameter(s) :   Sender  : Object    : この変数にはイベントをトリガーしたコントロールのインスタンス
  '                        e : EventArgs : イベントデータを格納している
  '***************************************************************************
  Private Sub ComboBox_PFCSxxx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_RECEIVED_NAK.SelectedIndexChanged, ComboBox_TIME_OUT.SelectedIndexChanged

    If nowProcessed Then Return

    Dim col As ComboBox = CType(sender, ComboBox)
    Dim tagIndex As Integer = Integer.Parse(col.Tag)
    ' Updates bold against the baseline whenever the user picks another retry count.
    Me.checkComparisonComboData(col, True)
  End Sub

  Private Sub CheckBox_PFCS_SELECT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_PFCS_SELECT.CheckedChanged
    ' Re-applies the panel enabling each time the PFCS check box changes.
    setComponentEnable()
  End Sub

#End Region

End Class
