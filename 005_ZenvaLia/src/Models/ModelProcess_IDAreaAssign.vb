Namespace Models
Public Class ModelProcess_IDAreaAssign

    ''= :==========================================================================================
    ''= : function name    : CheckID500
    ''= : function outline : This function checks if the selected controller is version 600 software and supports ID500 area.
    ''= : input parameter 1. INTEGER selectControllerType : Selected Controller type
    ''= :                 2. STRING selectSHVer : Selected Controller SH Version
    ''= : output parameter NONE
    ''= : return value    : There is no ID500 ... BOOL 0
    ''= :                 : There is ID500 ... BOOL !=0
    ''= : date            : 
    Public Shared Function CheckID500(ByVal selectControllerType As Enum_ControllerType, ByVal selectSHVer As String) As Boolean
        Dim iSHVer As Integer

        ' Handy2000 never supports the 500-ID area. Cordless and any type not listed here always
        ' do.
        Select Case selectControllerType
            Case Enum_ControllerType.Handy2000
                Return 0
            Case Enum_ControllerType.Handy2000Lite
                ' An empty SH version is treated as supporting the 500 area.
                If selectSHVer = "" Then
                    Return 1
                End If
                ' The SH version is hex text: "1300" parses to 4864 (&H1300), which passes, while
                ' "12FF" gives 4863 and fails. Non-hex text throws FormatException.
                iSHVer = Convert.ToInt32(selectSHVer, 16)
                If &H1300 <= iSHVer Then
                    Return 1
                End If
                Return 0
            Case Enum_ControllerType.Handy2000CordLess
                Return 1
        End Select

        Return 1
    End Function

    ''' <summary>
    ''' isNumber receives the usable ID area count: 500 if supported, 100 otherwise.
    ''' </summary>
    Public Shared Function CheckID500(ByRef pro As STR_PROJECT, ByRef spdl As STR_SPINDLE, ByRef isNumber As Integer) As Boolean
        Dim ret As Boolean
        ret = CheckID500(pro.ControllerType, spdl.SysInfo.strSHVer)
        If ret Then
            isNumber = 500
        Else
            isNumber = 100
        End If
        Return ret
    End Function

    Public Shared Function CheckID500(ByRef pro As STR_PROJECT, ByVal SIdx As Integer) As Boolean
        Return CheckID500(pro.ControllerType, pro.Spindle(SIdx).SysInfo.strSHVer)
    End Function

    Public Shared Function CheckID500(ByRef pro As STR_PROJECT, ByVal SIdx As Integer, ByRef isNumber As Integer) As Boolean
        Return CheckID500(pro, pro.Spindle(SIdx), isNumber)
    End Function

    ''= :==========================================================================================
    ''= : function name    : CheckIDCount
    ''= : function outline : This function checks if the selected controller supports the number of ID areas in use.
    ''= : input parameter 1. INTEGER selectControllerType : Selected Controller type
    ''= :                 2. STR_SPINDLE spdl : Spindle data
    ''= :                 4. STRING SHVer : Selected Controller SH Version
    ''= : output parameter 3. INTEGER rowCount : Row Count
    ''= : return value    : Not supported ... BOOL 0
    ''= :                 : Supported ... BOOL !=0
    ''= : date            : 
    Public Shared Function CheckIDCount(ByVal selectControllerType As Enum_ControllerType, ByRef spdl As STR_SPINDLE, Optional ByRef rowCount As Integer = 0, Optional ByVal SHVer As String = "") As Boolean
        Dim idinfoarea() As STR_IDINFOAREA
        Dim ID500flg As Boolean

        idinfoarea = spdl.IdInfo.IDInfoArea

        ' rowCount stops at the first row whose ID is empty, or equals Length when every row is
        ' filled. Because it is ByRef, the caller receives this used-row count.
        For rowCount = 0 To idinfoarea.Length - 1
            If idinfoarea(rowCount).ID_AREA1_ID = "" Then
                Exit For
            End If
        Next

        ' Up to 100 used rows is valid for every controller. For example, 120 filled rows needs
        ' the ID500 check.
        If rowCount <= 100 Then
            Return True
        Else
            ' An empty SHVer argument falls back to the version stored in the spindle.
            If SHVer = "" Then
                SHVer = spdl.SysInfo.strSHVer
            End If
            ID500flg = ModelProcess_IDAreaAssign.CheckID500(selectControllerType, SHVer)
            If ID500flg Then
                Return True
            End If
        End If

        Return False

    End Function


End Class
End Namespace
