' Drives a link-quality check over Modbus for channels 11 to 26. Settings are read from or written
' to six holding registers, a coil write starts or stops the run, and input registers report
' progress, per-channel results and a separate monitor reading. Each Read method issues one block
' read through pMbHnr and returns False when fewer registers come back than were asked for. Only
' after a full read does it copy values out of pData into private fields. Results live in a
' 16-slot array indexed by channel minus CH_START, and setDisplyStr turns each slot's raw numbers
' into display strings, mapping the sentinel codes to "TimeOut" or "-".
Imports Modbus.modMbRegister
Imports System.Reflection

Public Class mbLQICheck
    Inherits mbStsCheck

    ''' <summary>
    ''' CH_START and CH_END bound the channel numbers. The 16 channels between them map to result
    ''' slots 0 to 15 and to the four-register groups read by ReadLqiCheckResult.
    ''' </summary>
    Public Const CH_START As Integer = 11
    Public Const CH_END As Integer = 26

    ''' <summary>
    ''' Unit IDs the check can run on: the cordless station (CORDLESS_ID) or the relay unit
    ''' (mbWirelessModule.RELAY_UNIT_ID). LqiCheckType records which one the caller chose.
    ''' </summary>
    Public Const LQI_STATION As Integer = CORDLESS_ID
    Public Const LQI_RELAY As Integer = mbWirelessModule.RELAY_UNIT_ID
    Public LqiCheckType As Integer = LQI_STATION

    ''' <summary>
    ''' One channel's result holds the raw LQI, the dBm after sign decoding, and the raw Tx and Rx
    ''' PER values, which display in tenths. It also holds the display strings that setDisplyStr
    ''' derives from those numbers.
    ''' </summary>
    Public Structure stLqiCheckResult
        Dim iLqiSts As Integer
        Dim iLqiStsdBm As Integer
        Dim dTxPer As Decimal
        Dim dRxPer As Decimal
        Dim strLqiSts As String
        Dim strLqiStsdBm As String
        Dim strTxPer As String
        Dim strRxPer As String
    End Structure
    ''' <summary>
    ''' Sixteen slots (0 to 15), one per channel from CH_START to CH_END.
    ''' </summary>
    Private mLqiCheckResult(15) As stLqiCheckResult
    Default Public ReadOnly Property LqiCheckResult(ByVal iCh As Integer) As stLqiCheckResult
        Get
            ' Maps a channel number to its slot, so channel 15 gives slot 4. Channels below
            ' CH_START return a default structure with zero numbers and Nothing strings. Valid
            ' input is CH_START to CH_END.
            Select Case True
                Case iCh - CH_START >= 0
                    Return (mLqiCheckResult(iCh - CH_START))
                Case Else
                    Return (Nothing)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Sentinel codes recognised in place of an LQI reading. The string property and setDisplyStr
    ''' show them as "TimeOut" and "-".
    ''' </summary>
    Public Enum enmLqiLevel
        TimeOut = 65534
        InitStatus = 65535
    End Enum
    Const STR_TIME_OUT_ERROR As String = "TimeOut"
    Const STR_INIT_STATUS As String = "-"
    Public ReadOnly Property LqiMonitorResultLqi As Integer
        Get
            Return (mLqiMoniResultLqi)
        End Get
    End Property
    Private mLqiMoniResultLqi As Integer
    Public ReadOnly Property strLqiMonitorResultLqi As String
        Get
            Select Case LqiMonitorResultLqi
                Case enmLqiLevel.TimeOut
                    Return (STR_TIME_OUT_ERROR)
                Case enmLqiLevel.InitStatus
                    Return (STR_INIT_STATUS)
                Case Else
                    Return (LqiMonitorResultLqi.ToString)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' dBm sentinels after sign decoding: raw &amp;HFFFE decodes to -2 (TimeOut) and raw &amp;HFFFF
    ''' decodes to -1 (InitStatus).
    ''' </summary>
    Public Enum enmLqidBmLevel
        TimeOut = -2
        InitStatus = -1
    End Enum
    Public ReadOnly Property LqiMonitorResultLqidBm As Integer
        Get
            Return (mLqiMoniResultLqidBm)
        End Get
    End Property
    Private mLqiMoniResultLqidBm As Integer
    Public ReadOnly Property strLqiMonitorResultLqidBm As String
        Get
            Select Case LqiMonitorResultLqidBm
                Case enmLqidBmLevel.TimeOut
                    Return (STR_TIME_OUT_ERROR)
                Case enmLqidBmLevel.InitStatus
                    Return (STR_INIT_STATUS)
                Case Else
                    Return (LqiMonitorResultLqidBm.ToString)
            End Select
        End Get
    End Property
    ''' <summary>
    ''' With no argument, the whole channel bit string comes back. With a channel number, only the
    ''' single character at channel minus CH_START is returned, so channel 13 gives character 2. The
    ''' string is filled by ReadLqiCheckSettings or by this setter, and it is sent by
    ''' WriteLqiCheckSettings.
    ''' </summary>
    Public Property LqiCheckChannel(Optional ByVal iCh As Integer = -1) As String
        Get
            If iCh = -1 Then
                Return (mLqiCheckChannel)
            Else
                Dim iNo As Integer = iCh - CH_START
                Select Case True
                    Case iNo >= 0
                        Return (mLqiCheckChannel.Substring(iNo, 1))
                    Case Else
                        Return (Nothing)
                End Select
            End If
        End Get
        Set(ByVal value As String)
            mLqiCheckChannel = value
        End Set
    End Property
    Private mLqiCheckChannel As String
    Public Property LqiCheckPayLoad As Integer
        Get
            Return (mLqiCheckPayLoad)
        End Get
        Set(ByVal value As Integer)
            mLqiCheckPayLoad = value
        End Set
    End Property
    Private mLqiCheckPayLoad As Integer
    Public Property LqiCheckTick As Integer
        Get
            Return (mLqiCheckTick)
        End Get
        Set(ByVal value As Integer)
            mLqiCheckTick = value
        End Set
    End Property
    Private mLqiCheckTick As Integer
    Public Property LqiCheckCount As Integer
        Get
            Return (mLqiCheckCount)
        End Get
        Set(ByVal value As Integer)
            mLqiCheckCount = value
        End Set
    End Property
    Private mLqiCheckCount As Integer
    Public Property LqiCheckRetry As Integer
        Get
            Return (mLqiCheckRetry)
        End Get
        Set(ByVal value As Integer)
            mLqiCheckRetry = value
        End Set
    End Property
    Private mLqiCheckRetry As Integer
    Public Property LqiCheckAppack As Integer
        Get
            Return (mLqiCheckAppack)
        End Get
        Set(ByVal value As Integer)
            mLqiCheckAppack = value
        End Set
    End Property
    Private mLqiCheckAppack As Integer
    Public ReadOnly Property LqiExeChannel As Integer
        Get
            Return (mLqiExeChannel)
        End Get
    End Property
    Private mLqiExeChannel As Integer
    Public ReadOnly Property LqiProgress As Integer
        Get
            Return (mLqiProgress)
        End Get
    End Property
    Private mLqiProgress As Integer
    ''' <summary>
    ''' PER sentinels are compared against the raw Decimal values in setDisplyStr. Any other value
    ''' is shown divided by ten.
    ''' </summary>
    Public Enum enmTxPERLevel
        TimeOut = 65534
        InitStatus = 65535
    End Enum
    Public Enum enmRxPERLevel
        Bad = 1000
        TimeOut = 65534
        InitStatus = 65535
    End Enum

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="mbHnr"></param>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    ''' <summary>
    ''' Puts every slot's numeric fields back to the InitStatus sentinels. The display strings are
    ''' not touched, so they keep their last formatted text.
    ''' </summary>
    Private Sub InitStatus()
        Dim i As Integer
        For i = 0 To CH_END - CH_START
            mLqiCheckResult(i).iLqiSts = enmLqiLevel.InitStatus
            mLqiCheckResult(i).iLqiStsdBm = enmLqidBmLevel.InitStatus
            mLqiCheckResult(i).dTxPer = enmTxPERLevel.InitStatus
            mLqiCheckResult(i).dRxPer = enmRxPERLevel.InitStatus
        Next
    End Sub

    ''' <summary>
    ''' Reads the two monitor registers at 32880: the first is the LQI as is, and the second is a
    ''' 16-bit two's-complement dBm. On a short read it returns False and the previous monitor
    ''' values stay.
    ''' </summary>
    Public Function ReadLqiMonitorResult(ByVal id As Integer) As Boolean
        Dim res As Integer

        Dim num As Integer = 2
        res = pMbHnr.ReadInputRegMulti(id, 32880, num)
        If res <> num Then
            Return False
        End If
        mLqiMoniResultLqi = DirectCast(pData.IReg(32880), AbstractRegisterEntity).Value
        ' The value is negative when bit 15 is set, and inverting the low 15 bits then adding one
        ' gives its magnitude. For raw &HFFB0, the low bits are &H7FB0, inverted they are &H004F,
        ' and plus one that is 80, so the result is -80.
        Dim iSign As Integer = IIf((DirectCast(pData.IReg(32881), AbstractRegisterEntity).Value And &H8000) > 0, _
                                   -1, _
                                   1)
        Dim lDbm As Long = (DirectCast(pData.IReg(32881), AbstractRegisterEntity).Value And &H7FFF)
        If iSign = -1 Then
            lDbm = ((Not lDbm And &H7FFF) + &H1) * -1
        End If
        mLqiMoniResultLqidBm = lDbm

        Return (True)
    End Function
    ''' <summary>
    ''' LQIチェック開始
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StartLqiCheck(ByVal id As Integer) As Integer
        ' Setting coil 32793 starts the check. The method returns 1 on success, and returns 0
        ' after logging if the coil write does not report 1.
        If WriteCoilFlagOn(id, 32793) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_Zigbee_LQI_CHECK_FLAG")
            Return 0
        End If
        Return 1
    End Function

    Public Function StopLqiCheck(ByVal id As Integer) As Integer
        ' Stopping sets a separate coil (32794) rather than clearing the start coil. It gives the
        ' same 1/0 result and logging as StartLqiCheck.
        If WriteCoilFlagOn(id, 32794) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_Zigbee_LQI_CHECK_STOP_FLAG")
            Return 0
        End If
        Return 1
    End Function

    Public Function ReadProgressRate(ByVal id As Integer) As Boolean
        Dim res As Integer

        Dim num As Integer = 2
        res = pMbHnr.ReadInputRegMulti(id, 32882, num)
        If res <> num Then
            Return False
        End If

        ' Register 32882 holds the channel being run and 32883 holds the progress figure. Both
        ' keep their old values on a short read.
        mLqiExeChannel = DirectCast(pData.IReg(32882), AbstractRegisterEntity).Value
        mLqiProgress = DirectCast(pData.IReg(32883), AbstractRegisterEntity).Value

        Return (True)
    End Function

    Public Function ReadLqiCheckResult(ByVal id As Integer) As Boolean
        Dim res As Integer
        Dim index As Integer
        Dim i As Integer
        Dim iSign As Integer
        Dim num As Integer = 64
        ' The 64 registers are 16 channels times 4 (LQI, dBm, Tx PER, Rx PER), so slot i starts at
        ' 32816 + 4*i. For example, slot 2 (channel 13) uses registers 32824 to 32827.
        res = pMbHnr.ReadInputRegMulti(id, 32816, num)
        If res <> num Then
            Return False
        End If
        index = 0
        For i = 0 To mLqiCheckResult.Length - 1
            mLqiCheckResult(i).iLqiSts = DirectCast(pData.IReg(32816 + index), AbstractRegisterEntity).Value
            ' Uses the same two's-complement decoding as ReadLqiMonitorResult, so raw &HFFFE ends
            ' up as the -2 TimeOut sentinel.
            iSign = IIf((DirectCast(pData.IReg(32817 + index), AbstractRegisterEntity).Value And &H8000) > 0, _
                        -1, _
                        1)
            Dim lDbm As Long = (DirectCast(pData.IReg(32817 + index), AbstractRegisterEntity).Value And &H7FFF)
            If iSign = -1 Then
                lDbm = ((Not lDbm And &H7FFF) + &H1) * -1
            End If
            mLqiCheckResult(i).iLqiStsdBm = lDbm
            mLqiCheckResult(i).dTxPer = DirectCast(pData.IReg(32818 + index), AbstractRegisterEntity).Value
            mLqiCheckResult(i).dRxPer = DirectCast(pData.IReg(32819 + index), AbstractRegisterEntity).Value

            ' The array element is passed ByRef, so the strings are written straight into the
            ' stored slot rather than into a copy.
            setDisplyStr(mLqiCheckResult(i))
            index += 4
        Next
        Return True
    End Function
    ''' <summary>
    ''' Each numeric field is checked against its own sentinel enum before formatting. LQI and dBm
    ''' print as integers, while PER values are divided by ten and shown with one decimal, so raw
    ''' 125 shows as "12.5".
    ''' </summary>
    Private Sub setDisplyStr(ByRef stLqiCheckResult As stLqiCheckResult)
        Dim str As String
        Select Case stLqiCheckResult.iLqiSts
            Case enmLqiLevel.TimeOut
                str = STR_TIME_OUT_ERROR
            Case enmLqiLevel.InitStatus
                str = STR_INIT_STATUS
            Case Else
                str = stLqiCheckResult.iLqiSts.ToString
        End Select
        stLqiCheckResult.strLqiSts = str

        Select Case stLqiCheckResult.iLqiStsdBm
            Case enmLqidBmLevel.TimeOut
                str = STR_TIME_OUT_ERROR
            Case enmLqidBmLevel.InitStatus
                str = STR_INIT_STATUS
            Case Else
                str = stLqiCheckResult.iLqiStsdBm.ToString
        End Select
        stLqiCheckResult.strLqiStsdBm = str

        Select Case stLqiCheckResult.dTxPer
            Case enmTxPERLevel.TimeOut
                str = STR_TIME_OUT_ERROR
            Case enmTxPERLevel.InitStatus
                str = STR_INIT_STATUS
            Case Else
                str = Format(Convert.ToDouble(stLqiCheckResult.dTxPer) / 10, "0.0")
        End Select
        stLqiCheckResult.strTxPer = str

        Select Case stLqiCheckResult.dRxPer
            Case enmRxPERLevel.TimeOut
                str = STR_TIME_OUT_ERROR
            Case enmRxPERLevel.InitStatus
                str = STR_INIT_STATUS
            Case Else
                str = Format(Convert.ToDouble(stLqiCheckResult.dRxPer) / 10, "0.0")
        End Select
        stLqiCheckResult.strRxPer = str
    End Sub

    ''' <summary>
    ''' Reads the six setting holding registers 32776 to 32781 into the fields in this order:
    ''' channel bit string, payload, tick, count, retry, appack. The fields change only after a full
    ''' read.
    ''' </summary>
    Public Function ReadLqiCheckSettings(ByVal id As Integer) As Boolean
        Dim res As Integer

        Dim num As Integer = 6
        res = pMbHnr.ReadHoldingRegMulti(id, 32776, num)
        If res <> num Then
            Return False
        End If
        mLqiCheckChannel = DirectCast(pData.HReg(32776), AbstractRegisterEntity).BitString
        mLqiCheckPayLoad = DirectCast(pData.HReg(32777), AbstractRegisterEntity).Value
        mLqiCheckTick = DirectCast(pData.HReg(32778), AbstractRegisterEntity).Value
        mLqiCheckCount = DirectCast(pData.HReg(32779), AbstractRegisterEntity).Value
        mLqiCheckRetry = DirectCast(pData.HReg(32780), AbstractRegisterEntity).Value
        mLqiCheckAppack = DirectCast(pData.HReg(32781), AbstractRegisterEntity).Value

        Return (True)
    End Function
    Public Function WriteLqiCheckSettings(ByVal id As Integer) As Boolean

        ' The fields are copied into pData before the block write, which covers the same six
        ' registers in the same order as ReadLqiCheckSettings. The property setters only change
        ' the fields, so nothing reaches the device until this method runs.
        DirectCast(pData.HReg(32776), AbstractRegisterEntity).BitString = mLqiCheckChannel
        DirectCast(pData.HReg(32777), AbstractRegisterEntity).Value = mLqiCheckPayLoad
        DirectCast(pData.HReg(32778), AbstractRegisterEntity).Value = mLqiCheckTick
        DirectCast(pData.HReg(32779), AbstractRegisterEntity).Value = mLqiCheckCount
        DirectCast(pData.HReg(32780), AbstractRegisterEntity).Value = mLqiCheckRetry
        DirectCast(pData.HReg(32781), AbstractRegisterEntity).Value = mLqiCheckAppack

        Dim num As Integer = 6
        Return pMbHnr.WriteHoldingRegMulti(id, 32776, num)
    End Function
End Class
