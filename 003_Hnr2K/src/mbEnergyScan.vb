''' <summary>
''' Runs a wireless energy scan on the device and keeps per-channel results for channels CH_START to
''' CH_END, 16 in all. WirelessCheck raises the scan coil and waits for the device to clear it.
''' ReadWirelessResult then reads 32 input registers, putting the first 16 into mWirelessSts and the
''' next 16 into mToolWirelessSts. The indexed properties map a channel number to an array slot, and
''' the string forms turn the two sentinel values into display text. Both arrays hold InitStatus
''' from construction until a read succeeds.
''' </summary>
Public Class mbEnergyScan
    Inherits mbStsCheck

    '----------------------------
    ' 定数定義:変調機チャネル
    '----------------------------
    Public Const CH_START As Integer = 11   '変調機チャネル開始
    Public Const CH_END As Integer = 26   '変調機チャネル終了

#Region "プロパティ宣言"

    '----------------------------
    ' 変数定義:変調機状態一時保存
    '----------------------------
    Private mWirelessSts() As Integer    '無線機状態保存

    '----------------------------
    ' 変数定義:送信機状態一時保存
    '----------------------------
    Private mToolWirelessSts() As Integer

    Public Enum enmCommLevel As Integer
        TimeOut = &HFFFE
        InitStatus = &HFFFF
    End Enum

    Private Const STR_TIME_OUT_ERROR As String = "TimeOut"
    Private Const STR_INIT_STATUS As String = "-"

    ''' <summary>
    ''' The slot is iCh minus 11, so channel 11 is slot 0 and channel 26 is slot 15. Below CH_START
    ''' the getter returns InitStatus. Only that lower bound is checked, so callers must keep iCh at
    ''' or below CH_END.
    ''' </summary>
    Default Public ReadOnly Property WirelessSts(ByVal iCh As Integer) As Integer
        Get
            Dim iOffsetCh As Integer = iCh - CH_START
            If iOffsetCh >= 0 Then
                Return mWirelessSts(iOffsetCh)
            Else
                Return enmCommLevel.InitStatus
            End If
        End Get
    End Property

    Public ReadOnly Property strWirelessSts(ByVal iCh As Integer) As String
        Get
            ' A value of 0xFFFE (65534) gives "TimeOut", 0xFFFF gives "-", and any other value
            ' gives its decimal text.
            Select Case Me.WirelessSts(iCh)
                Case enmCommLevel.TimeOut
                    Return STR_TIME_OUT_ERROR
                Case enmCommLevel.InitStatus
                    Return STR_INIT_STATUS
                Case Else
                    Return Me.WirelessSts(iCh).ToString
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Uses the same channel-to-slot mapping and bounds as WirelessSts, applied to the second block
    ''' of results.
    ''' </summary>
    Public ReadOnly Property ToolWirelessSts(ByVal iCh As Integer) As Integer
        Get
            Dim iOffsetCh As Integer = iCh - CH_START
            If iOffsetCh >= 0 Then
                Return mToolWirelessSts(iOffsetCh)
            Else
                Return enmCommLevel.InitStatus
            End If
        End Get
    End Property

    Public ReadOnly Property strToolWirelessSts(ByVal iCh As Integer) As String
        Get
            Select Case Me.ToolWirelessSts(iCh)
                Case enmCommLevel.TimeOut
                    Return STR_TIME_OUT_ERROR
                Case enmCommLevel.InitStatus
                    Return STR_INIT_STATUS
                Case Else
                    Return Me.ToolWirelessSts(iCh).ToString
            End Select
        End Get
    End Property

#End Region

    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)

        MyBase.New(mbHnr, id)

        InitStatus()

    End Sub

    Private Sub InitStatus()

        ' One entry per channel, 16 in all. Entries hold InitStatus until
        ' ReadWirelessResult succeeds.
        ReDim mWirelessSts(15)
        ReDim mToolWirelessSts(15)
        For i As Integer = 0 To 15
            mWirelessSts(i) = enmCommLevel.InitStatus
            mToolWirelessSts(i) = enmCommLevel.InitStatus
        Next

    End Sub

    '無線環境チェック
    Public Function WirelessCheck(ByVal id As Integer) As Integer

        Dim rtn As Integer

        ' Turning the coil on starts the scan, and the device clearing it is taken as completion.
        ' Results should therefore be read only after this method returns 1.
        rtn = WriteCoilFlagOn(id, COIL_Zigbee_ENERGY_SCAN_FLAG)
        If rtn <> 1 Then
            MakeLogMsg(Me.GetType().ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error")
            Return 0
        End If

        rtn = WaitCoilFlagOff(id, COIL_Zigbee_ENERGY_SCAN_FLAG)
        If rtn <> 1 Then
            MakeLogMsg(Me.GetType().ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WaitCoilFlagOff:Error")
            Return 0
        End If

        Return 1

    End Function

    ''' <summary>
    ''' Reads from input register 32784 onward. For example, channel 13 is slot 2, so its values
    ''' come from 32786 for mWirelessSts and from 32802 for mToolWirelessSts. On a short read it
    ''' returns 0 and keeps the previous values.
    ''' </summary>
    Public Function ReadWirelessResult(ByVal id As Integer) As Integer

        Dim lngWordNum As Integer = 32
        Dim intRtn As Integer = pMbHnr.ReadInputRegMulti(id, 32784, lngWordNum)

        If intRtn = lngWordNum Then
            For i As Integer = 0 To 15
                mWirelessSts(i) = pData.IReg(32784 + i).Value
                mToolWirelessSts(i) = pData.IReg(32784 + 16 + i).Value
            Next
        Else
            Return 0
        End If

        Return 1

    End Function
End Class
