' Shared data types for the HNR2K side of the program: a set of feature switches, a class of
' constants, and LQICheckData. The constants cover file names, language prefixes, encodings,
' connection defaults and fieldbus sheet ID ranges. LQICheckData keeps LQI check settings, mostly
' as indexes into fixed value tables. DownloadData fills it from an mbLQICheck built on the
' caller's mbHnr2K, and UploadData writes it back. Both go through the properties, so values
' outside the allowed tables fall back to a default before they are stored or sent.
Option Explicit On
Imports FarPoint.CalcEngine

Namespace clsHNR2KData
''' <summary>
''' Feature switches with fixed defaults: only inspection torque starts enabled, and the others stay
''' off until code sets them.
''' </summary>
Public Class HNR2KFunctionLimit
    Public ModeInspectionTorque As Boolean = True
    Public ModeWaveAnalyzer As Boolean = False
    Public ModeOutPutLog As Boolean = False
    Public ModeRelayUnit As Boolean = False
    Public SerialFlowControl As Boolean = False
End Class
End Namespace

Public Class clsHNR2KDataConstants
    ''' <summary>
    ''' Toggle types are 0 and 9, not consecutive, so stored numbers must keep 9 for HA_OEM.
    ''' </summary>
    Public Enum enmToggleType
        Normal = 0
        HA_OEM = 9
    End Enum
    ''' <summary>
    ''' Return value of a check or transfer that went through (0); errors are negative.
    ''' </summary>
    Public Const COMPLETION As Integer = 0
    Public Const FILENAME_FunctionLimit As String = "FunctionLimit.dat"
    Public Const ENCODING_Default As String = "Default"
    Public Const ENCODING_UTF8 As String = "UTF-8"
    Public Const ENCODING_SHIFT_JIS As String = "Shift_JIS"
    ''' <summary>
    ''' Read prefixes end in an underscore (JP_, US_, CN_), while the write forms below (JP, US, CN)
    ''' do not.
    ''' </summary>
    Public Const STR_LANG_JP As String = "JP_"
    Public Const STR_LANG_EN As String = "US_"
    Public Const STR_LANG_CN As String = "CN_"
    Public Const STR_LANG_WRITE_JP As String = "JP"
    Public Const STR_LANG_WRITE_EN As String = "US"
    Public Const STR_LANG_WRITE_CN As String = "CN"
    ''' <summary>
    ''' Folder constants start with a backslash so they can be appended to a base path. Of the file
    ''' names only FrmSize.dat carries one; the others need a separator added when joined to a
    ''' folder.
    ''' </summary>
    Public Const STR_BRIRITEC_PATH_SETTINGS As String = "\Settings"
    Public Const STR_BRIRITEC_PATH_TEMP As String = "\Temp"
    Public Const STR_BRIRITEC_CONFIG_DAT As String = ".dat"
    Public Const STR_BRIRITEC_CONFIG_HNR2SYSTEM As String = "HNR2System.ini"
    Public Const STR_BRIRITEC_CONFIG_LANConfig As String = "LANConfig.dat"
    Public Const STR_BRIRITEC_CONFIG_COMConfig As String = "COMConfig.dat"
    Public Const STR_BRIRITEC_CONFIG_FrmSize As String = "\FrmSize.dat"
    Public Const STR_BRIRITEC_CONFIG_ZenvaLia2 As String = "ZenvaLia2"
    Public Const STR_BRIRITEC_CONFIG_PASSWD As String = "PASSWD.DAT"
    Public Const STR_LANCOM_CONFIG_DEFAULT_NAME As String = "DEFAULT"
    Public Const STR_LANCOM_CONFIG_DEFAULT_IP As String = "192.168.200.169"
    Public Const STR_LANCOM_CONFIG_DEFAULT_COM As String = "COM1"
    Public Const INT_LANCOM_CONFIG_DEFAULT_COM As Integer = 1

    '*****************
    'Спк╜Х╕єяедтещб╝
    Public Const STRNameHandy2000_RS_COMMUNICATION2 As String = "RS-COMMUNICATION2"
    Public Const STRNameHandy2000Lite_RS_COMMUNICATION As String = "RS-COMMUNICATION"
    Public Const STRNameHandy2000Lite_1_IDENTIFIER As String = "1.ID POSITION"
    Public Const STRNameHandy2000Lite_2_ID_LOCK As String = "2.ID LOCK"
    '*****************

    '*************** Date Begin : 23 - Aug - 2012 ********************
    Public Shared P10_COUNT_Conventional() As String = New String() {"OK COUNT", "ALL COUNT"}
    Public Shared P10_COUNT_UPCOUNT() As String = New String() {"OK COUNT", "ALL COUNT", "OK UP COUNT", "ALL UP COUNT"}
    ''' <summary>
    ''' Inside IN I/O IDs run 172 to 182 (11 IDs), and the STray IN range starts directly after at
    ''' 183.
    ''' </summary>
    Public Const TCU_LINE_FIELDBUS_SheetInsideINIO As Integer = 172                 '*BookID
    Public Const TCU_LINE_FIELDBUS_SheetInsideINIO_To As Integer = 182              '*BookIDLen
    Public Const TCU_LINE_FIELDBUS_SheetInsideINData As Integer = 28                '*BookIDDataLen
    '*************** Date End : 23 - Aug - 2012 ********************
    Public Const TCU_LINE_FIELDBUS_SheetInsideOUTIO As Integer = 213                '*BookID
    Public Const TCU_LINE_FIELDBUS_SheetInsideOUTIO_To As Integer = 218              '*BookIDLen
    Public Const TCU_LINE_FIELDBUS_SheetInsideOUTData As Integer = 87               '*BookIDDataLen
    Public Const TCU_LINE_FIELDBUS_SheetInsideOUTData_To As Integer = 98            '*BookIDDataLenTo
    '*************** Date Begin : 4 - FEB - 2013 ********************
    Public Const FIELDBUS_SheetInsideOUTIO_Cordless_From As Integer = 219           '*From BookID
    Public Const FIELDBUS_SheetInsideOUTIO_Cordless_To As Integer = 223          '*To BookID
    Public Const FIELDBUS_SheetInsideOUTIO_InspectionTrq_From As Integer = 224           '*BookID
    Public Const FIELDBUS_SheetInsideOUTIO_InspectionTrq_To As Integer = 232              '*BookIDLen
    Public Const FIELDBUS_SheetInsideOUTData_InspectionTrq_From As Integer = 99
    Public Const FIELDBUS_SheetInsideOUTData_InspectionTrq_To As Integer = 108
    Public Const FIELDBUS_SheetInsideINIO_STray_From As Integer = 183           '*From BookID
    Public Const FIELDBUS_SheetInsideOUTIO_STray_From As Integer = 233           '*From BookID
    Public Const FIELDBUS_SheetInsideOUTIO_STray_To As Integer = 234            '*To BookID
    '*************** Date End : 4 - FEB - 2013 ********************
End Class
Namespace clsHNR2KDataCordless
''' <summary>
''' One set of LQI check settings for a cordless link. Payload, tick and count are stored as an
''' index into a private table and exposed as the table value. Retry and Appack are exposed as the
''' index itself. The channel set is a string of 0 and 1 characters.
''' </summary>
Public Class LQICheckData
    '*PayLoad
    Public PayLoadIndex As Integer
    ''' <summary>
    ''' The getter resets an out-of-range PayLoadIndex to 2 before reading, so a read can change
    ''' this public field. Setting a value not in the table, such as 50, also gives index 2, and the
    ''' property then returns 32.
    ''' </summary>
    Private Const PayLoadIndexInit As Integer = 2
    Private _PayLoadData As Integer() = New Integer() {10, 16, 32, 64, 96}
    Public Property PayLoadData As Integer
        Get
            If (PayLoadIndex < 0) OrElse (PayLoadIndex > (_PayLoadData.Length - 1)) Then
                PayLoadIndex = PayLoadIndexInit
            End If
            Return _PayLoadData(PayLoadIndex)
        End Get
        Set(value As Integer)
            Dim idx As Integer = Array.IndexOf(_PayLoadData, value)
            If (idx = -1) Then idx = PayLoadIndexInit
            PayLoadIndex = idx
        End Set
    End Property
    '*Tick
    Public TickIndex As Integer
    ''' <summary>
    ''' The default index 2 gives 20. A value such as 15 is not in the table, so it falls back to
    ''' index 2 and reads back as 20.
    ''' </summary>
    Private Const TickIndexInit As Integer = 2
    Private _TickData As Integer() = New Integer() {5, 10, 20, 33, 50, 67, 100}
    Public Property TickData As Integer
        Get
            If (TickIndex < 0) OrElse (TickIndex > (_TickData.Length - 1)) Then
                TickIndex = TickIndexInit
            End If
            Return _TickData(TickIndex)
        End Get
        Set(value As Integer)
            Dim idx As Integer = Array.IndexOf(_TickData, value)
            If (idx = -1) Then idx = TickIndexInit
            TickIndex = idx
        End Set
    End Property
    '*Count
    Public CountIndex As Integer
    ''' <summary>
    ''' Count defaults to index 0, which is 100. Assigning 300 finds no match and also gives 100.
    ''' </summary>
    Private Const CountIndexInit As Integer = 0
    Private _CountData As Integer() = New Integer() {100, 200, 500, 1000, 2000, 5000, 10000}
    Public Property CountData As Integer
        Get
            If (CountIndex < 0) OrElse (CountIndex > (_CountData.Length - 1)) Then
                CountIndex = CountIndexInit
            End If
            Return _CountData(CountIndex)
        End Get
        Set(value As Integer)
            Dim idx As Integer = Array.IndexOf(_CountData, value)
            If (idx = -1) Then idx = CountIndexInit
            CountIndex = idx
        End Set
    End Property
    '*Retry
    Public RetryIndex As Integer
    ''' <summary>
    ''' Retry is stored as the value itself, 0 to 7. Anything outside that range, such as 9, becomes
    ''' 3 on read or write.
    ''' </summary>
    Private Const RetryIndexInit As Integer = 3
    Private Const RetryIndexMax As Integer = 7
    Public Property RetryData As Integer
        Get
            If (RetryIndex < 0) OrElse (RetryIndex > RetryIndexMax) Then
                RetryIndex = RetryIndexInit
            End If
            Return RetryIndex
        End Get
        Set(value As Integer)
            If (value < 0) OrElse (value > RetryIndexMax) Then
                RetryIndex = RetryIndexInit
            Else
                RetryIndex = value
            End If
        End Set
    End Property
    '*APPack
    Public AppackIndex As Integer
    ''' <summary>
    ''' Only 0 or 1 is allowed. Out-of-range reads and writes reset to AppackIndexMax, which equals
    ''' the initial 1.
    ''' </summary>
    Private Const AppackIndexInit As Integer = 1
    Private Const AppackIndexMax As Integer = 1
    Public Property AppackData As Integer
        Get
            If (AppackIndex < 0) OrElse (AppackIndex > AppackIndexMax) Then
                AppackIndex = AppackIndexMax
            End If
            Return AppackIndex
        End Get
        Set(value As Integer)
            If (value < 0) OrElse (value > AppackIndexMax) Then
                AppackIndex = AppackIndexMax
            Else
                AppackIndex = value
            End If
        End Set
    End Property
    '*Channel
    Private ChannelBitmap As String 'self define
    ''' <summary>
    ''' The rightmost character is channel index 0, so the default selects only that channel.
    ''' </summary>
    Private ChannelBitmapInit As String = "0000000000000001"
    ''' <summary>
    ''' Index -1 returns the whole string. Index n returns the character n places from the right:
    ''' with the default, index 0 gives 1, index 1 gives 0, and any index past the left end gives 0.
    ''' The setter ignores index and stores value with a 0 in front, so assigning 1010 stores 01010.
    ''' </summary>
    Default Public Property ChannelBitmapData(ByVal index As Integer) As String
        Get
            If index = -1 Then
                Return ChannelBitmap
            Else
                If (index > ChannelBitmap.Length - 1) Then
                    Return "0"
                End If
                Return ChannelBitmap.Substring(ChannelBitmap.Length - 1 - index, 1)
            End If
        End Get
        Set(value As String)
            ChannelBitmap = "0" + value
        End Set
    End Property

    ''' <summary>
    ''' Every setting starts at its default index, and only channel 0 is selected.
    ''' </summary>
    Public Sub New()
        ChannelBitmap = ChannelBitmapInit
        PayLoadIndex = PayLoadIndexInit
        TickIndex = TickIndexInit
        CountIndex = CountIndexInit
        RetryIndex = RetryIndexInit
        AppackIndex = AppackIndexInit
    End Sub

    ''' <summary>
    ''' Returns True when at least one character is 1: the default bitmap passes, and an all-0
    ''' string fails.
    ''' </summary>
    Public Function CheckChannelBitmap() As Boolean
        Dim idx As Integer = ChannelBitmap.IndexOf("1")
        If idx = -1 Then Return False
        Return True
    End Function

    Public Function DownloadData(ByRef _mbHnr2K As Hnr2K.mbHnr2K, ByVal id As Integer) As Boolean
        Dim _mbLqiCheck As New Hnr2K.mbLQICheck(_mbHnr2K)


        ' LQI_RELAY selects the relay check. LQI_STATION and any other id select the station
        ' check.
        Select Case id
            Case Hnr2K.mbLQICheck.LQI_STATION
                _mbLqiCheck.LqiCheckType = Hnr2K.mbLQICheck.LQI_STATION
            Case Hnr2K.mbLQICheck.LQI_RELAY
                _mbLqiCheck.LqiCheckType = Hnr2K.mbLQICheck.LQI_RELAY
            Case Else
                _mbLqiCheck.LqiCheckType = Hnr2K.mbLQICheck.LQI_STATION
        End Select

        ' The fields are replaced only when the read returns True; on False the earlier values
        ' remain and False is returned.
        Dim ret As Boolean = _mbLqiCheck.ReadLqiCheckSettings(id)
        If ret Then
            ' The bitmap is copied straight into the field, without the leading 0 the indexer's
            ' setter would add. The other values go through the setters, so any value missing from
            ' a table becomes that table's default.
            ChannelBitmap = _mbLqiCheck.LqiCheckChannel()
            PayLoadData = _mbLqiCheck.LqiCheckPayLoad
            TickData = _mbLqiCheck.LqiCheckTick
            CountData = _mbLqiCheck.LqiCheckCount
            RetryData = _mbLqiCheck.LqiCheckRetry
            AppackData = _mbLqiCheck.LqiCheckAppack
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Values are read through the getters, so an out-of-range index is reset to its default before
    ''' it is written. No LqiCheckType is set here, unlike DownloadData; only id is passed, and the
    ''' write's result is returned as it is.
    ''' </summary>
    Public Function UploadData(ByRef _mbHnr2K As Hnr2K.mbHnr2K, ByVal id As Integer) As Boolean
        Dim _mbLqiCheck As New Hnr2K.mbLQICheck(_mbHnr2K)
        _mbLqiCheck.LqiCheckChannel() = ChannelBitmap
        _mbLqiCheck.LqiCheckPayLoad = PayLoadData
        _mbLqiCheck.LqiCheckTick = TickData
        _mbLqiCheck.LqiCheckCount = CountData
        _mbLqiCheck.LqiCheckRetry = RetryData
        _mbLqiCheck.LqiCheckAppack = AppackData
        Dim ret As Boolean = _mbLqiCheck.WriteLqiCheckSettings(id)
        Return ret
    End Function
End Class
End Namespace
