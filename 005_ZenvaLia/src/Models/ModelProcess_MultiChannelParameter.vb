' Checks that the spindle's multi-channel counting methods suit the controller, asking
' ModelProcess_ProgramParameterSetup.Check_P10COUNT_UP when any go beyond the conventional list.
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.clsHNR2KDataConstants

Namespace Models
Public Class ModelProcess_MultiChannelParameter

    ''' <summary>
    ''' マルチチャンネルのCOUNT項目範囲チェック
    ''' </summary>
    ''' <param name="selectControllerType"></param>
    ''' <param name="spdl"></param>
    ''' <param name="SHVer"></param>
    ''' <returns>True：チャンネルのCOUNT項目範囲内 False: 範囲外</returns>
    ''' <remarks></remarks>
    Public Shared Function Check_COUNT_Range(ByVal selectControllerType As Enum_ControllerType, ByRef spdl As STR_SPINDLE, Optional ByVal SHVer As String = "") As Boolean

        Dim count_check As Boolean = False
        Dim much_DefChar As Integer

        For much_DefChar = 0 To 98
            ' Any index past the last entry of P10_COUNT_Conventional needs count-up support; all
            ' 99 entries are checked without stopping early.
            If spdl.MuChPara(much_DefChar).iBatCountMethod > P10_COUNT_Conventional.Length - 1 Then
                count_check = True
            End If
        Next

        If count_check = False Then
            Return True
        Else
            ' An empty SHVer is replaced by the spindle's own. Check_P10COUNT_UP then refuses
            ' Handy2000 and allows other types; Handy2000Lite passes only at &H1300 or higher, or
            ' with no version.
            If SHVer = "" Then SHVer = spdl.SysInfo.strSHVer
            Dim result As Boolean = ModelProcess_ProgramParameterSetup.Check_P10COUNT_UP(selectControllerType, SHVer)
            If result = True Then   'Handy2000(600 or later), Handy2000 Cordless
                Return True
            End If
        End If
        Return False
    End Function

End Class
End Namespace
