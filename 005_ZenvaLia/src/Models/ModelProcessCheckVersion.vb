' Decides from a controller type, plus either its SH firmware version or its model string, whether
' firmware-dependent features may be used. SH versions arrive as hexadecimal text and are parsed
' with Convert.ToInt32(..., 16) before being compared with fixed thresholds. An empty version or
' model string means no controller data is at hand, and most checks then allow the feature. Two
' helpers scan the 99 channel or multi-channel entries for the logger-prohibit data-out setting.
Imports ZenvaLia.MdlHNRHeader

Namespace Models
Public Class ModelProcessCheckVersion

#Region "VersionCheck"


    ''' <summary>
    ''' Result of CheckVerLoggerProhibit, mapped from the Boolean that CheckVerLoggerProhibitDataOut
    ''' returns.
    ''' </summary>
    Public Enum enmVerCheckResult
        CheckOk = 0
        ErrLoggerProhibit = 1
    End Enum

    '--↓Lotが一つもない プログラムCh Loggerチェック　PJバージョンOLD
    Public Shared Function CheckVerLoggerProhibit(ByVal Project As STR_PROJECT, ByVal SHVer As String) As enmVerCheckResult

        If CheckVerLoggerProhibitDataOut(Project.ControllerType, SHVer) = False Then
            Return enmVerCheckResult.ErrLoggerProhibit
        Else
            Return enmVerCheckResult.CheckOk
        End If

    End Function

    Public Shared Function CheckVerLoggerProhibitDataOut(ByVal ControllerType As Enum_ControllerType, ByVal SHVer As String) As Boolean
        Dim iSHVer As Integer

        ' Handy2000 is refused before the version is looked at, so an empty SHVer does not help
        ' it.
        If ControllerType = Enum_ControllerType.Handy2000 Then
            Return False
        Else
            If SHVer = "" Then Return True

            Select Case ControllerType
                Case Enum_ControllerType.Handy2000Lite
                    ' Example: "1400" parses to &H1400, which is at least &H1330, so the result is
                    ' True; "12FF" is below it and gives False. Text that is not hexadecimal makes
                    ' Convert.ToInt32 throw.
                    iSHVer = Convert.ToInt32(SHVer, 16)
                    If &H1330 <= iSHVer Then
                        Return True
                    Else
                        Return False
                    End If

                Case Enum_ControllerType.Handy2000CordLess
                    Return True

                ' Controller types other than the three named ones are allowed.
                Case Else
                    Return True
            End Select
        End If
    End Function

    '--↓特定Chで LoggerProhibit のデータアウトを設定しているかチェックする関数
    Public Shared Function IsUseCheckProParaProhibitDataOut(ByVal ProgPara As STR_PROGPARA) As Boolean

        Dim prog_defChar As Integer

        ' Checks channels 0 to 98 and stops at the first whose logger-prohibit data-out value is
        ' 1; CH must hold at least 99 entries.
        For prog_defChar = 0 To 98
            If ProgPara.CH(prog_defChar).CH01_138_LOGGER_PROHIBIT_DATA_OUT = 1 Then
                Return True ' 設定している
            End If
        Next

        Return False    '設定していない
    End Function

    '--↓全てのマルチCh　LoggerProhibit のデータアウトを設定しているかチェックする関数
    Public Shared Function IsUseCheckMultiChProhibitDataOut(ByVal MuChPara() As STR_MUCHPARA) As Boolean

        Dim multi_defChar As Integer

        ' Same scan over the 99 multi-channel entries of MuChPara.
        For multi_defChar = 0 To 98
            If MuChPara(multi_defChar).iLoggerProhibitDataOut = 1 Then
                Return True ' 設定している
            End If
        Next

        Return False    '設定していない
    End Function

    Public Shared Function IsSkipTrqCurveChModify(ByVal ControllerType As Enum_ControllerType, ByVal SHVer As String) As Boolean
        Dim iSHVer As Integer

        If ControllerType <> Enum_ControllerType.Handy2000Lite Then
            Return True
        Else
            ' Unlike the other checks, an empty version gives False here. Every other controller
            ' type already got True. Example: "1350" or higher gives True, and "1340" gives False.
            If SHVer = "" Then Return False

            iSHVer = Convert.ToInt32(SHVer, 16)
            If &H1350 <= iSHVer Then
                Return True
            End If

            Return False
        End If
    End Function

#End Region


    '-------------------------------------------------------------------------------
    '   機能： FieldBus 使用可能バージョンチェック
    '   引数： ControllerType:PCに保存されていたコントローラタイプ
    '         sControllerModel マルチプロトコル対応Controller modelームの末尾がAの場合FieldBus使用不可
    '   戻値： False:FieldBus 使用不可 True:FieldBus 使用可能
    '-------------------------------------------------------------------------------
    Public Shared Function CheckVerAvailableFieldBus(ByVal ControllerType As Enum_ControllerType, ByVal sControllerModel As String) As Boolean
        Dim sVersions As String
        Dim sSpritFirmID() As String
        'マルチプロトコル非対応の場合、常に True
        If ControllerType <> Enum_ControllerType.Handy2000CordLess Then Return 1

        'コントローラが接続されておらず、「マルチプロトコル対応Controller modelームを取得ていない場合」も True
        If sControllerModel = "" Then Return 1

        'ModelBに対して、ファームウェアバージョンを比較するように処理を変更（7Segment表示をCとして処理する必要はない）
        sVersions = sControllerModel
        ' Only the text between the first and second hyphen decides. "X-IF20" gives True, while
        ' "X-IF10" or "X-" reach the final Return False; Return 1 converts to True.
        sSpritFirmID = sVersions.Split("-")
        If (sSpritFirmID(1) <> "") AndAlso (sSpritFirmID(1) <> "IF10") Then
            Return 1
        End If
        '戻値： 使用不可 False 使用可
        Return False
    End Function

    '-------------------------------------------------------------------------------
    '   機能： SocketTray 使用可能バージョンチェック
    '   引数： ControllerType:PCに保存されていたコントローラタイプ
    '         sControllerModel マルチプロトコル対応Controller modelームの末尾がAの場合FieldBus使用不可
    '   戻値： False:SocketTray 使用不可 True:SocketTray 使用可能
    '-------------------------------------------------------------------------------
    Public Shared Function CheckVerAvailableSocketTray(ByVal Pro As STR_PROJECT, ByVal SHVer As String, ByVal sControllerModel As String) As Boolean
        Dim iSHVer As Integer
        Dim sVersions As String
        Dim sSpritFirmID() As String

        ' Handy2000 never gets the socket tray, Handy2000Lite is judged by SH version, and
        ' Handy2000CordLess by the model string using the FieldBus rule. Any other type falls to
        ' Return 0 and gets False, the opposite of the FieldBus check.
        Select Case Pro.ControllerType

            Case Enum_ControllerType.Handy2000
                '常に対象外
                Return 0

            Case Enum_ControllerType.Handy2000Lite
                'SHバージョンで判定
                If SHVer = "" Then Return 1 'コントローラが接続されていない場合は常に決定fig可能
                iSHVer = Convert.ToInt32(SHVer, 16)
                ' Example: "1400" passes; "13FF" is below &H1400 and returns False.
                If &H1400 <= iSHVer Then Return 1   'Handy2000v2では常に決定fig可能
                Return 0

            Case Enum_ControllerType.Handy2000CordLess
                If sControllerModel = "" Then Return 1 'コントローラが接続されていない場合は常に決定fig可能

                'ModelBに対して、ファームウェアバージョンを比較するように処理を変更（7Segment表示をCとして処理する必要はない）
                sVersions = sControllerModel
                sSpritFirmID = sVersions.Split("-")
                If (sSpritFirmID(1) <> "") AndAlso (sSpritFirmID(1) <> "IF10") Then
                    Return 1    'ModelBならば常に決定fig可能
                End If
                '戻値： 使用不可 False 使用可
                Return False
        End Select
        Return 0
    End Function

End Class
End Namespace
