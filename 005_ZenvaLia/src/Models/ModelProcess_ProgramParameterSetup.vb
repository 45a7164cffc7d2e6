Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.clsHNR2KDataConstants
Namespace Models
Public Class ModelProcess_ProgramParameterSetup

    ''= :==========================================================================================
    ''= : function name    : Check_P10COUNT_UP
    ''= : function outline : This function checks if the selected controller use COUNT UP mode or not.
    ''= : input parameter 1. INTEGER selectControllerType : Selected Controller type
    ''= :                 2. STRING selectSHVer : Selected Controller SH Version
    ''= : output parameter NONE
    ''= : return value    : Conventional mode ... BOOL 0
    ''= :                 : COUNT UP mode ... BOOL !=0
    ''= : date            : 2013.03.27
    Public Shared Function Check_P10COUNT_UP(ByVal selectControllerType As Enum_ControllerType, ByVal selectSHVer As String) As Boolean
        Dim iSHVer As Integer

        ' Every type other than Handy2000 and Handy2000Lite returns True here, so the Select below
        ' only ever sees those two.
        If (selectControllerType <> Enum_ControllerType.Handy2000 And selectControllerType <> Enum_ControllerType.Handy2000Lite) Then
            Return True 'Handy2000(600 or later), Handy2000 Cordless
        End If

        Select Case selectControllerType
            Case Enum_ControllerType.Handy2000
                Return False
            Case Enum_ControllerType.Handy2000Lite
                ' An empty SH version is treated as count-up capable.
                If selectSHVer = "" Then Return True  'Handy2000 version 600
                ' Hex SH version with the same &H1300 threshold as CheckID500: "1300" (4864)
                ' passes, "12FF" (4863) does not. Non-hex text throws FormatException.
                iSHVer = Convert.ToInt32(selectSHVer, 16)
                If &H1300 <= iSHVer Then
                    Return True 'Handy2000 version 600 or later
                End If
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Items receives the count drop-down list that matches the controller's mode.
    ''' </summary>
    Public Shared Function Check_P10COUNT_UP(ByRef pro As STR_PROJECT, ByRef spdl As STR_SPINDLE, ByRef Items() As String) As Boolean
        Dim ret As Boolean
        ret = Check_P10COUNT_UP(pro.ControllerType, spdl.SysInfo.strSHVer)
        If ret Then
            Items = P10_COUNT_UPCOUNT
        Else
            Items = P10_COUNT_Conventional
        End If
        Return ret
    End Function

    Public Shared Function Check_P10COUNT_UP(ByRef pro As STR_PROJECT, ByVal SIdx As Integer, ByRef Items() As String) As Boolean
        Return Check_P10COUNT_UP(pro, pro.Spindle(SIdx), Items)
    End Function

    ''' <summary>
    ''' チャンネルのCOUNT項目範囲チェック
    ''' </summary>
    ''' <param name="selectControllerType"></param>
    ''' <param name="spdl"></param>
    ''' <param name="SHVer"></param>
    ''' <returns>True：チャンネルのCOUNT項目範囲内 False: 範囲外</returns>
    ''' <remarks></remarks>
    Public Shared Function Check_COUNT_Range(ByVal selectControllerType As Enum_ControllerType, ByRef spdl As STR_SPINDLE, Optional ByVal SHVer As String = "") As Boolean
        Dim count_check As Boolean = False
        Dim prog_defChar As Integer

        For prog_defChar = 0 To 98
            ' Values at or above the conventional list's length exist only in the count-up list.
            ' For example, with a 3-entry list, values 3 and up need count-up support.
            If spdl.ProgPara.CH(prog_defChar).CH01_79_COUNTER_TYPE > P10_COUNT_Conventional.Length - 1 Then
                count_check = True
                ' One out-of-range channel is enough to require the version check.
                Exit For
            End If
        Next

        If count_check = False Then
            Return True
        Else
            If SHVer = "" Then SHVer = spdl.SysInfo.strSHVer
            Dim result As Boolean = Check_P10COUNT_UP(selectControllerType, SHVer)
            If result = True Then   'Handy2000(600 or later), Handy2000 Cordless
                Return True
            End If
        End If
        Return False
    End Function

End Class
End Namespace
