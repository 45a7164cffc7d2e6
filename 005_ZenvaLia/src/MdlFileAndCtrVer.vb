' Works out which controller generation a project targets and decides whether a controller's
' firmware version strings fit that project. The SetControllerType_ routines write three project
' fields: ControllerType, isFileVer and dblIsFileVer. SelectExtension, GetProjectFileSettingType
' and the version checks read those fields later, so a setter has to run first. The check and is*
' functions read the H8S and SH version strings, either from an argument or from a spindle's
' SysInfo. The isOverType* predicates gate features by version and treat a missing version as the
' newest. Tool-model minimum versions come from the global GL_ToolModel list.
Option Strict Off
Option Explicit On

Public Module MdlFileAndCtrVer

    ''' <summary>
    ''' Stored in Pro.isFileVer. Later tests such as isFileVer &lt;= HNR2K3 And isFileVer &lt;&gt;
    ''' NONE depend on this order, so that test matches only HNR2K2 (1) and HNR2K3 (2).
    ''' </summary>
    Public Enum CONTROLLER_TYPE
        NONE '0
        HNR2K2 '1
        HNR2K3 '2
        HNR2K4 '3
        HNR2KL1 '4
        HNR2KC1 '5
    End Enum

    ''' <summary>
    ''' Several members share a value: Ver5 = LiteVer1 = 5, Ver6 = LiteVer2 = 6, and Ver7 = LiteVer3
    ''' = CordlessVer1 = 7. A bare number therefore cannot tell the families apart, and in
    ''' GetProjectFileSettingType the first branch that matches wins.
    ''' </summary>
    Public Enum FileMajorVer
        Ver1 = 1
        Ver2 = 2
        Ver3 = 3
        Ver4 = 4
        Ver5 = 5
        Ver6 = 6
        Ver7 = 7
        LiteVer1 = 5
        LiteVer2 = 6
        LiteVer3 = 7
        CordlessVer1 = 7
    End Enum

    'Must Add setSelectControllerType() Function
    Public Enum CONTROLLER_TYPE_VER
        ''' <summary>
        ''' Used as indexes into MdlHNRHeader.Export_MAJOR and Export_MINOR. HNR2KNew and HNR2K4 are
        ''' both 0. SetControllerType_HNR2K4 does not use either one and reads the last array
        ''' element instead.
        ''' </summary>
        HNR2KNew = 0
        HNR2K1 = 1
        HNR2K2 = 2
        HNR2K3 = 3
        HNR2K4Ver4 = 4
        HNR2K4 = 0
    End Enum

    'Must Add setSelectControllerType() Function
    Public Enum CONTROLLER_CORDLESS_TYPE_VER
        ''' <summary>
        ''' Only one cordless and one lite entry exist, each with value 0.
        ''' </summary>
        HNR2KC1 = 0
    End Enum

    Public Enum CONTROLLER_LITE_TYPE_VER
        HNR2KL1 = 0
    End Enum

    ''' <summary>
    ''' Tells checkH8SandSHSoftVersionTypeSame how to turn a match result into its 0 or 1 return
    ''' code.
    ''' </summary>
    Public Enum SoftVersionTypeSame
        useUpload = 0
        useFileWrite

    End Enum

    ''' <summary>
    ''' The digits 0, 1 and 9 are the same leading SH digits that isCordlessType1, isLiteType1 and
    ''' the SHSOFT constants accept.
    ''' </summary>
    Public Enum en_IntCordlessVersion
        ver0Controller = 0
        ver1Controller = 1
        ver9Controller = 9
    End Enum

    Public Enum en_IntLiteVersion
        ver0Controller = 0
        ver1Controller = 1
        ver9Controller = 9
    End Enum

    ''' <summary>
    ''' Thresholds for checkLiteAllVersion, which parses the whole SH string as base 16. They are
    ''' written in hex so their digits read the same as the string. For example, "1041" parses to
    ''' &amp;H1041 (4161) and meets Ver1041 but not Ver1241.
    ''' </summary>
    Public Enum en_IntLiteAllVersion
        ver1020 = &H1020
        Ver1021 = &H1021
        Ver1041 = &H1041
        Ver1241 = &H1241
        Ver1300 = &H1300
        Ver1330 = &H1330
        Ver1350 = &H1350
        Ver1400 = &H1400
    End Enum

    Public Enum en_IntCordlessAllVersion
        Ver1030 = &H1030 '4144(10進数)
    End Enum

    ''' <summary>
    ''' These three strings are compared exactly against a whole H8S field: "HA" in
    ''' checkLiteH8SSoftVersion and isTypeLite1, and "IA" or "PA" in checkCordlessH8SSoftVersion.
    ''' </summary>
    Public Const CONST_STR_LITEVER As String = "HA"
    Public Const CONST_STR_CORDLESS_CONTROLLER_VER As String = "IA"
    Public Const CONST_STR_CORDLESS_TOOL_VER As String = "PA"
    ''' <summary>
    ''' The number of leading characters of a tool model that checkCordlessSHSoftVersion compares,
    ''' and the minimum model length it accepts.
    ''' </summary>
    Public Const CORDLESS_TOOL_CHECK_STR_LENGTH As Integer = 12

    ''' <summary>
    ''' checkH8SSoftVersion accepts the second character of the H8S string only when it is the digit
    ''' 2 or 3.
    ''' </summary>
    Public Const CONST_H8SSOFT_NUMBER_MAX As Integer = 3
    Public Const CONST_H8SSOFT_NUMBER_MIN As Integer = 2

    ''' <summary>
    ''' A Lite SH string's first digit must be 0 or 1, or exactly 9.
    ''' </summary>
    Public Const CONST_LIGHT_SHSOFT_NUMBER_MAX As Integer = 1
    Public Const CONST_LIGHT_SHSOFT_NUMBER_MIN As Integer = 0
    Public Const CONST_LIGHT_SHSOFT_NUMBER_SPECIAL As Integer = 9

    ''' <summary>
    ''' The cordless rule is the same as the Lite one: first digit 0 or 1, or exactly 9.
    ''' </summary>
    Public Const CONST_CORDLESS_SHSOFT_NUMBER_MAX As Integer = 1
    Public Const CONST_CORDLESS_SHSOFT_NUMBER_MIN As Integer = 0
    Public Const CONST_CORDLESS_SHSOFT_NUMBER_SPECIAL As Integer = 9

    Public Const CONST_LITE_InspectionTrq As Integer = 20

    ''' <summary>
    ''' Two-digit values taken from characters 2–3 of an H8S string with Mid(…, 2, 2). For example,
    ''' "X21…" gives 21, which is Ver3.
    ''' </summary>
    Public Const INTVersion2Controller As Integer = 20  'Ver2
    Public Const INTVersion3Controller As Integer = 21  'Ver3
    Public Const INTVersion4Controller As Integer = 22  'Ver4
    ''' <summary>
    ''' isOverType4_5 and isOverType5_1/5_2 use these as lower bounds, so "X31…" passes both.
    ''' </summary>
    Public Const INTVersion4_5Controller As Integer = 30  'Ver4.5
    Public Const INTVersion5_1Controller As Integer = 31  'Ver5.1
    ''' <summary>
    ''' The upper end of the inclusive 22–39 range that isType4 and setSelectControllerType treat as
    ''' type 4.
    ''' </summary>
    Public Const INTType4Controller As Integer = 39  'HNR3.9_X
    ''' <summary>
    ''' A four-digit value, matching the width that isOverType6_2 reads from characters 2–5 of the
    ''' H8S string.
    ''' </summary>
    Public Const INTVersion6_1Controller As Integer = 3111 'Ver6.1(3111)

    ''' <summary>
    ''' SelectExtension picks one of these from isFileVer. Generations 2 and 3 share a single
    ''' extension.
    ''' </summary>
    Public Const CONST_STR_EXTENSION_TYPE2_3 As String = ".hnr2a"
    Public Const CONST_STR_EXTENSION_TYPE4 As String = ".hnr2b"
    Public Const CONST_STR_EXTENSION_LITE As String = ".hnr2c"
    Public Const CONST_STR_EXTENSION_CORDLESS As String = ".hnr2d"

    ''' <summary>
    ''' Fixes the project as a type-2 Handy2000 controller. dblIsFileVer is built as "major.minor"
    ''' with the minor padded to two digits, so major 2 with minor 5 becomes "2.05", which parses to
    ''' 2.05.
    ''' </summary>
    Public Sub SetControllerType_HNR2K2(ByRef Pro As MdlHNRHeader.STR_PROJECT)
        Pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000
        Pro.isFileVer = CONTROLLER_TYPE.HNR2K2
        Pro.dblIsFileVer = Double.Parse(MdlHNRHeader.Export_MAJOR(CONTROLLER_TYPE_VER.HNR2K2).ToString + "." + MdlHNRHeader.Export_MINOR(CONTROLLER_TYPE_VER.HNR2K2).ToString("00"))
    End Sub

    Public Sub SetControllerType_HNR2K3(ByRef Pro As MdlHNRHeader.STR_PROJECT)
        Pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000
        Pro.isFileVer = CONTROLLER_TYPE.HNR2K3
        Pro.dblIsFileVer = Double.Parse(MdlHNRHeader.Export_MAJOR(CONTROLLER_TYPE_VER.HNR2K3).ToString + "." + MdlHNRHeader.Export_MINOR(CONTROLLER_TYPE_VER.HNR2K3).ToString("00"))
    End Sub

    ''' <summary>
    ''' Unlike the type-2 and type-3 setters, this one takes the last Export_MAJOR and Export_MINOR
    ''' elements. It therefore always records the newest version listed in those arrays.
    ''' </summary>
    Public Sub SetControllerType_HNR2K4(ByRef Pro As MdlHNRHeader.STR_PROJECT)
        Pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000
        Pro.isFileVer = CONTROLLER_TYPE.HNR2K4
        Pro.dblIsFileVer = Double.Parse(MdlHNRHeader.Export_MAJOR(MdlHNRHeader.Export_MAJOR.Length - 1).ToString + "." + MdlHNRHeader.Export_MINOR(MdlHNRHeader.Export_MINOR.Length - 1).ToString("00"))
    End Sub

    ''' <summary>
    ''' Records the same newest file version as type 4, then calls InitLiteDataFieldbus on spindles
    ''' 0 through 9. Spindle must have at least ten elements.
    ''' </summary>
    Public Sub SetControllerType_HNR2KL(ByRef Pro As MdlHNRHeader.STR_PROJECT)
        Dim sdx As Integer
        Pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite
        Pro.isFileVer = CONTROLLER_TYPE.HNR2KL1
        Pro.dblIsFileVer = Double.Parse(MdlHNRHeader.Export_MAJOR(MdlHNRHeader.Export_MAJOR.Length - 1).ToString + "." + MdlHNRHeader.Export_MINOR(MdlHNRHeader.Export_MINOR.Length - 1).ToString("00"))
        For sdx = 0 To 9
            Pro.Spindle(sdx).SysPara.InitLiteDataFieldbus()
        Next
    End Sub

    ''' <summary>
    ''' Same pattern as the Lite setter, but it marks the project as CordLess with isFileVer
    ''' HNR2KC1.
    ''' </summary>
    Public Sub SetControllerType_HNR2KC(ByRef Pro As MdlHNRHeader.STR_PROJECT)
        Dim sdx As Integer
        Pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess
        Pro.isFileVer = CONTROLLER_TYPE.HNR2KC1
        Pro.dblIsFileVer = Double.Parse(MdlHNRHeader.Export_MAJOR(MdlHNRHeader.Export_MAJOR.Length - 1).ToString + "." + MdlHNRHeader.Export_MINOR(MdlHNRHeader.Export_MINOR.Length - 1).ToString("00"))
        For sdx = 0 To 9
        Next
    End Sub


    ''' <summary>
    ''' Builds a wildcard pattern in the user's Personal (Documents) folder, such as
    ''' "…\*INIT*.hnr2b". It depends on isFileVer, so a SetControllerType_ call must come first.
    ''' </summary>
    Public Sub InitFILE_FILEDIRECTORY(ByRef Pro As MdlHNRHeader.STR_PROJECT)
        Pro.iniFile.FILE_FILEDIRECTORY = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\*INIT*" + SelectExtension(Pro)
    End Sub

    ''' <summary>
    ''' Maps isFileVer to a file extension. Any value not listed, including NONE, falls back to the
    ''' type-4 extension.
    ''' </summary>
    Public Function SelectExtension(ByRef Pro As MdlHNRHeader.STR_PROJECT) As String
        If Pro.isFileVer = CONTROLLER_TYPE.HNR2K2 Or Pro.isFileVer = CONTROLLER_TYPE.HNR2K3 Then
            Return CONST_STR_EXTENSION_TYPE2_3
        ElseIf Pro.isFileVer = CONTROLLER_TYPE.HNR2K4 Then
            Return CONST_STR_EXTENSION_TYPE4
        ElseIf Pro.isFileVer = CONTROLLER_TYPE.HNR2KL1 Then
            Return CONST_STR_EXTENSION_LITE
        ElseIf Pro.isFileVer = CONTROLLER_TYPE.HNR2KC1 Then
            Return CONST_STR_EXTENSION_CORDLESS

        Else
            Return CONST_STR_EXTENSION_TYPE4
        End If

    End Function


    'Get Project File Setting Type:  All Interface Form And File Read,Write Must use this fucntion

    Public Function GetProjectFileSettingType(ByRef pro As MdlHNRHeader.STR_PROJECT) As Integer
        ' Takes the first two characters of dblIsFileVer as text, and Val reads the leading
        ' number. For example, 4.05 gives "4." and then 4, so the function returns Ver4. Leading
        ' numbers 5 and 7 return 0 (NONE). Any other number, such as 6, or 0 when dblIsFileVer was
        ' never set, falls through to the isFileVer checks below.
        If Val(Mid(pro.dblIsFileVer.ToString, 1, 2)) = FileMajorVer.Ver2 Then
            Return FileMajorVer.Ver2
        ElseIf Val(Mid(pro.dblIsFileVer.ToString, 1, 2)) = FileMajorVer.Ver3 Then
            Return FileMajorVer.Ver3
        ElseIf Val(Mid(pro.dblIsFileVer.ToString, 1, 2)) = FileMajorVer.Ver4 Then
            Return FileMajorVer.Ver4
        ElseIf Val(Mid(pro.dblIsFileVer.ToString, 1, 2)) = FileMajorVer.LiteVer1 Then
            Return CONTROLLER_TYPE.NONE
        ElseIf Val(Mid(pro.dblIsFileVer.ToString, 1, 2)) = FileMajorVer.LiteVer1 Then
            Return CONTROLLER_TYPE.NONE
        ElseIf Val(Mid(pro.dblIsFileVer.ToString, 1, 2)) = FileMajorVer.CordlessVer1 Then
            Return CONTROLLER_TYPE.NONE
        ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2K2 Then
            Return FileMajorVer.Ver2
        ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2K3 Then
            Return FileMajorVer.Ver3
        ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2K4 Then
            Return CONTROLLER_TYPE.NONE
        ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2KL1 Then
            Return CONTROLLER_TYPE.NONE
        ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2KC1 Then
            Return CONTROLLER_TYPE.NONE
        Else
            Return CONTROLLER_TYPE.NONE
        End If
    End Function

    ''' <summary>
    ''' Maps an H8S version string to a generation from characters 2–3. "X20" gives HNR2K2 and "X21"
    ''' gives HNR2K3. Everything else gives HNR2K4, including 22–39, other numbers, and text where
    ''' Val yields 0.
    ''' </summary>
    Public Function setSelectControllerType(H8SSoftVersion As String) As CONTROLLER_TYPE
        Dim lngH8sVersion As Integer

        lngH8sVersion = Val(Mid(H8SSoftVersion, 2, 2))

        If lngH8sVersion = INTVersion2Controller Then
            Return CONTROLLER_TYPE.HNR2K2
        ElseIf lngH8sVersion = INTVersion3Controller Then
            Return CONTROLLER_TYPE.HNR2K3
        ElseIf lngH8sVersion >= INTVersion4Controller And lngH8sVersion <= INTType4Controller Then
            Return CONTROLLER_TYPE.HNR2K4
        Else
            Return CONTROLLER_TYPE.HNR2K4
        End If


    End Function
    'Function Name: getSelectLiteControllerType
    'Parameters: SHSoftVersion As String
    'Returns: CONTROLLER_TYPE
    '//LiteのSHソフトVer（H8Sの変わり）を引数として、Ctrもそれに合わせて自動的に返します

    Public Function getSelectLiteControllerType(SHSoftVersion As String) As CONTROLLER_TYPE
        Dim SpecialLiteVersion As Integer

        ' Both branches return HNR2KL1, so any SH string, including an empty one, gives the Lite
        ' type.
        SpecialLiteVersion = Val(Mid(SHSoftVersion, 1, 2))

        If SpecialLiteVersion = 0 Or SpecialLiteVersion = 1 Then
            Return CONTROLLER_TYPE.HNR2KL1


        Else
            Return CONTROLLER_TYPE.HNR2KL1
        End If


    End Function

    Public Function getSelectCordlessControllerType(SHSoftVersion As String) As CONTROLLER_TYPE
        Dim SpecialCordlessVersion As Integer

        ' Both branches return HNR2KC1, so any input gives the cordless type.
        SpecialCordlessVersion = Val(Mid(SHSoftVersion, 1, 2))

        If SpecialCordlessVersion = 0 Or SpecialCordlessVersion = 1 Then
            Return CONTROLLER_TYPE.HNR2KC1


        Else
            Return CONTROLLER_TYPE.HNR2KC1
        End If


    End Function

    ''' <summary>
    ''' Returns 0 to go ahead and 1 to stop. A Handy2000 project is checked against the H8S string
    ''' and a CordLess project against the SH string. Every other controller type is checked as
    ''' Lite. If no case below returns a value, the function falls out with Integer's default of 0.
    ''' </summary>
    Public Function checkH8SandSHSoftVersionTypeSame(ByRef pro As MdlHNRHeader.STR_PROJECT, SIdx As Integer, iSoftVersionTypeSame As SoftVersionTypeSame, H8S As String, SH As String, Optional ExportVer As Integer = 0) As Integer
        Dim TypeSame As Boolean

        If pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000 Then
            TypeSame = checkH8SSoftVersionTypeSame(pro, SIdx, H8S)
        ElseIf pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then
            TypeSame = checkCordlessSHSoftVersionTypeSame(pro, SIdx, SH)
        Else
            TypeSame = checkLiteSHSoftVersionTypeSame(pro, SIdx, SH)
        End If

        Select Case iSoftVersionTypeSame
            ' Upload path. A match returns 0 without asking. A mismatch asks the user through
            ' gMsgOut message 168 and returns 1 unless the answer is 6.
            Case SoftVersionTypeSame.useUpload
                If TypeSame = False Then
                    If gMsgOut(168, "") = 6 Then '"Yes"
                        Return 0 'upload
                    Else
                        Return 1 'shut down
                    End If
                End If

            Case SoftVersionTypeSame.useFileWrite
                ' An ExportVer of 0 or 4 skips every check and allows the write.
                If ExportVer = 0 Or ExportVer = 4 Then Return 0
                If pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000 Then
                    ' A Handy2000 write also requires isFileVer to be one less than ExportVer. For
                    ' example, ExportVer 3 requires isFileVer 2 (HNR2K3).
                    If TypeSame = True And pro.isFileVer = ExportVer - 1 Then
                        Return 0 'file write
                    Else
                        Return 1 'disconnect
                    End If
                Else
                    ' Lite and cordless projects are judged only on the version match.
                    If TypeSame = False Then '2022.9.15
                        Return 1 'disconnect
                    Else
                        Return 0 'file write
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Starts as True and can only become False. It chooses isType2, isType3 or isType4 from
    ''' isFileVer.
    ''' </summary>
    Public Function checkH8SSoftVersionTypeSame(ByRef pro As MdlHNRHeader.STR_PROJECT, SIdx As Integer, H8S As String) As Boolean

        checkH8SSoftVersionTypeSame = True

        If pro.isFileVer = CONTROLLER_TYPE.HNR2K2 Then
            If isType2(pro.Spindle(SIdx), pro, H8S) = False Then
                checkH8SSoftVersionTypeSame = False
            End If

        ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2K3 Then
            If isType3(pro.Spindle(SIdx), pro, H8S) = False Then
                checkH8SSoftVersionTypeSame = False
            End If

        ElseIf pro.isFileVer = CONTROLLER_TYPE.HNR2K4 Then
            If isType4(pro.Spindle(SIdx), pro, H8S) = False Then
                checkH8SSoftVersionTypeSame = False
            End If
        Else
            ' NONE, Lite, cordless and any unknown isFileVer are all checked against the type-4
            ' range.
            If isType4(pro.Spindle(SIdx), pro, H8S) = False Then
                checkH8SSoftVersionTypeSame = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Both branches call isCordlessType1, so the result is the same whatever isFileVer holds.
    ''' </summary>
    Public Function checkCordlessSHSoftVersionTypeSame(ByRef pro As MdlHNRHeader.STR_PROJECT, SIdx As Integer, SH As String) As Boolean

        checkCordlessSHSoftVersionTypeSame = True

        If pro.isFileVer = CONTROLLER_TYPE.HNR2KC1 Then
            If isCordlessType1(pro.Spindle(SIdx), pro, SH) = False Then
                checkCordlessSHSoftVersionTypeSame = False
            End If
        Else
            If isCordlessType1(pro.Spindle(SIdx), pro, SH) = False Then
                checkCordlessSHSoftVersionTypeSame = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Both branches call isLiteType1, so isFileVer does not change the result.
    ''' </summary>
    Public Function checkLiteSHSoftVersionTypeSame(ByRef pro As MdlHNRHeader.STR_PROJECT, SIdx As Integer, SH As String) As Boolean

        checkLiteSHSoftVersionTypeSame = True

        If pro.isFileVer = CONTROLLER_TYPE.HNR2KL1 Then
            If isLiteType1(pro.Spindle(SIdx), pro, SH) = False Then
                checkLiteSHSoftVersionTypeSame = False
            End If
        Else
            If isLiteType1(pro.Spindle(SIdx), pro, SH) = False Then
                checkLiteSHSoftVersionTypeSame = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when valid and -5 when not.
    ''' </summary>
    Public Function checkH8SSoftVersion(H8SSoftVersion As String) As Integer
        Dim lngH8sVersion As Integer

        checkH8SSoftVersion = 0

        ' Strings shorter than three characters are rejected before the substring step.
        If H8SSoftVersion.Length < 3 Then Return -5
        ' Keeps only the second character. The parameter is ByVal, so the caller's string is
        ' unchanged.
        H8SSoftVersion = H8SSoftVersion.Substring(1, 1)

        If IsNumeric(H8SSoftVersion) = True Then
            lngH8sVersion = Integer.Parse(H8SSoftVersion)

            ' For example, "X21" keeps "2", which is in range, while "X41" keeps "4" and gets -5.
            If lngH8sVersion < CONST_H8SSOFT_NUMBER_MIN Or lngH8sVersion > CONST_H8SSOFT_NUMBER_MAX Then
                checkH8SSoftVersion = -5
            End If
        Else
            checkH8SSoftVersion = -5
        End If
    End Function

    Public Function checkCordlessH8SSoftVersion(H8SSoftVersion As String) As Integer

        checkCordlessH8SSoftVersion = 0

        ' The whole string must equal "IA" or "PA" exactly, with no trimming.
        If (H8SSoftVersion <> CONST_STR_CORDLESS_CONTROLLER_VER) And (H8SSoftVersion <> CONST_STR_CORDLESS_TOOL_VER) Then
            checkCordlessH8SSoftVersion = -5
        End If
    End Function


    ''' <summary>
    ''' Returns 0 when valid, -5 when the first SH digit is not allowed, and -8 when the SH version
    ''' is below the tool's minimum. SHSoftVersion must have at least one character, or Substring
    ''' throws. There is no error handler here.
    ''' </summary>
    Public Function checkCordlessSHSoftVersion(ByRef Pro As MdlHNRHeader.STR_PROJECT, SHSoftVersion As String) As Integer
        Dim strCordlessSHVer As String
        Dim lngCordlessSHVersion As Integer

        checkCordlessSHSoftVersion = 0

        strCordlessSHVer = SHSoftVersion.Substring(0, 1)
        If IsNumeric(strCordlessSHVer) = True Then
            lngCordlessSHVersion = Integer.Parse(strCordlessSHVer)
            ' Accepts 0, 1 or 9. The And … <> SPECIAL clause lets 9 through even though it is
            ' above MAX.
            If (lngCordlessSHVersion < CONST_CORDLESS_SHSOFT_NUMBER_MIN Or lngCordlessSHVersion > CONST_CORDLESS_SHSOFT_NUMBER_MAX) And lngCordlessSHVersion <> CONST_CORDLESS_SHSOFT_NUMBER_SPECIAL Then
                checkCordlessSHSoftVersion = -5
            End If

            If checkCordlessSHSoftVersion = 0 Then

                Dim ToolTypeIndex As Integer = 0
                ' Always uses spindle 0's tool type, whatever spindle the caller is checking.
                Dim strToolModel As String = Pro.Spindle(0).SysInfo.strToolType.Trim

                If strToolModel.Length >= CORDLESS_TOOL_CHECK_STR_LENGTH Then
                    ' Takes the first GL_ToolModel entry whose first 12 characters match. If none
                    ' matches, ToolTypeIndex stays 0, so entry 0's minimum applies.
                    For i As Integer = 0 To GL_ToolModel.Length - 1
                        If GL_ToolModel(i).strModel.Length >= CORDLESS_TOOL_CHECK_STR_LENGTH Then

                            If strToolModel.Substring(0, CORDLESS_TOOL_CHECK_STR_LENGTH) = GL_ToolModel(i).strModel.Substring(0, CORDLESS_TOOL_CHECK_STR_LENGTH) Then
                                ToolTypeIndex = i
                                Exit For
                            End If

                        End If
                    Next

                    Dim intToolVer As Integer = Convert.ToInt32(GL_ToolModel(ToolTypeIndex).strValidVerLite, 16)
                    ' Both strings are parsed as base-16 integers. Text that is not hex throws a
                    ' FormatException.
                    Dim intShVer As Integer = Convert.ToInt32(SHSoftVersion, 16)

                    ' For example, a tool minimum of "1030" (4144) against SH "1020" (4128)
                    ' returns -8.
                    If intToolVer > intShVer Then
                        checkCordlessSHSoftVersion = -8
                    End If
                Else
                    ' A trimmed tool model shorter than 12 characters cannot be matched, so it is
                    ' rejected with -8.
                    checkCordlessSHSoftVersion = -8
                End If

            End If
        Else
            checkCordlessSHSoftVersion = -5
        End If
    End Function

    ''' <summary>
    ''' Returns False for any project that is not CordLess.
    ''' </summary>
    Public Function isCordlessType1(ByRef spdl As MdlHNRHeader.STR_SPINDLE, ByRef pro As MdlHNRHeader.STR_PROJECT, Optional SH As String = "") As Boolean

        On Error GoTo isCordlessType1_Error

        Dim strCordlessSHVer As String
        Dim lngCordlessSHVersion As Integer

        isCordlessType1 = False

        If pro.ControllerType <> MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then Exit Function

        ' An SH argument takes priority, and the spindle's stored strSHVer is used only when the
        ' argument is empty.
        strCordlessSHVer = SH
        If strCordlessSHVer = "" Then
            strCordlessSHVer = spdl.SysInfo.strSHVer
        End If

        ' Val yields 0 when the first character is empty or not a digit, so such strings count as
        ' 0 and pass the test below.
        lngCordlessSHVersion = Val(Mid(strCordlessSHVer, 1, 1))

        isCordlessType1 = (lngCordlessSHVersion = 0) Or (lngCordlessSHVersion = 1) Or (lngCordlessSHVersion = 9)

        Exit Function


isCordlessType1_Error:
        isCordlessType1 = False

    End Function

    ''' <summary>
    ''' Returns 0 only when the whole string equals "HA" exactly, and -5 otherwise.
    ''' </summary>
    Public Function checkLiteH8SSoftVersion(H8SSoftVersion As String) As Integer
        '-0440 Except "HA"

        checkLiteH8SSoftVersion = 0

        If H8SSoftVersion <> CONST_STR_LITEVER Then
            checkLiteH8SSoftVersion = -5
        End If
    End Function

    ''' <summary>
    ''' Uses the same codes and steps as checkCordlessSHSoftVersion, except that the tool model must
    ''' match an entry exactly and in full, with no length minimum.
    ''' </summary>
    Public Function checkLiteSHSoftVersion(ByRef Pro As MdlHNRHeader.STR_PROJECT, SHSoftVersion As String) As Integer
        Dim strLiteSHVer As String
        Dim lngLiteSHVersion As Integer

        checkLiteSHSoftVersion = 0

        strLiteSHVer = SHSoftVersion.Substring(0, 1)
        If IsNumeric(strLiteSHVer) = True Then
            lngLiteSHVersion = Integer.Parse(strLiteSHVer)
            If (lngLiteSHVersion < CONST_LIGHT_SHSOFT_NUMBER_MIN Or lngLiteSHVersion > CONST_LIGHT_SHSOFT_NUMBER_MAX) And lngLiteSHVersion <> CONST_LIGHT_SHSOFT_NUMBER_SPECIAL Then
                checkLiteSHSoftVersion = -5
            End If

            If checkLiteSHSoftVersion = 0 Then
                Dim ToolTypeIndex As Integer = 0
                Dim strToolModel As String = Pro.Spindle(0).SysInfo.strToolType.Trim
                For i As Integer = 0 To GL_ToolModel.Length - 1
                    ' If no entry matches, index 0 is used.
                    If strToolModel.Equals(GL_ToolModel(i).strModel) Then
                        ToolTypeIndex = i
                        Exit For
                    End If
                Next
                ' Both strings are parsed as hex. For example, "1300" is 4864 and meets a minimum
                ' of "1241" (4673).
                Dim intToolVer As Integer = Convert.ToInt32(GL_ToolModel(ToolTypeIndex).strValidVerLite, 16)
                Dim intShVer As Integer = Convert.ToInt32(SHSoftVersion, 16)
                If intToolVer > intShVer Then
                    checkLiteSHSoftVersion = -8
                End If
            End If
        Else
            checkLiteSHSoftVersion = -5
        End If
    End Function

    ''' <summary>
    ''' The Lite counterpart of isCordlessType1. It returns False for any project that is not Lite
    ''' and accepts a first digit of 0, 1 or 9.
    ''' </summary>
    Public Function isLiteType1(ByRef spdl As MdlHNRHeader.STR_SPINDLE, ByRef pro As MdlHNRHeader.STR_PROJECT, Optional SH As String = "") As Boolean

        On Error GoTo isLiteType1_Error

        Dim strLiteSHVer As String
        Dim lngLiteSHVersion As Integer

        isLiteType1 = False

        If pro.ControllerType <> MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then Exit Function

        strLiteSHVer = SH
        If strLiteSHVer = "" Then
            strLiteSHVer = spdl.SysInfo.strSHVer
        End If

        ' As in the cordless check, a first character that is empty or not numeric gives 0.
        lngLiteSHVersion = Val(Mid(strLiteSHVer, 1, 1))

        isLiteType1 = (lngLiteSHVersion = 0) Or (lngLiteSHVersion = 1) Or (lngLiteSHVersion = 9)

        Exit Function


isLiteType1_Error:
        isLiteType1 = False

    End Function

    ''' <summary>
    ''' Returns False for non-Lite projects. When neither the argument nor the spindle has an SH
    ''' version, it returns True, so an unknown version counts as new.
    ''' </summary>
    Public Function isLiteMoreVer13(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal SpindleIndex As Integer, Optional SH As String = "") As Boolean

        On Error GoTo isLiteMoreVer13_Error

        Dim sp As MdlHNRHeader.STR_SPINDLE = pro.Spindle(SpindleIndex)

        Dim intSHVer As Integer

        isLiteMoreVer13 = False

        If pro.ControllerType <> MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then Exit Function

        Dim strLiteSHVer As String = SH
        If strLiteSHVer = "" Then
            If sp.SysInfo.strSHVer = "" Then Return True
            strLiteSHVer = sp.SysInfo.strSHVer
        End If

        ' Parses the first two characters as hex and compares them with decimal 20 (&H14). So
        ' "13…" gives 19 and False, while "14…" gives 20 and True. A string shorter than two
        ' characters, or one that is not hex, jumps to the error label and returns False.
        intSHVer = Convert.ToInt32(strLiteSHVer.Substring(0, 2), 16)
        If intSHVer >= 20 Then 'Mod 2021/06/30 2023/02/01
            Return True
        Else
            Return False
        End If


isLiteMoreVer13_Error:
        isLiteMoreVer13 = False

    End Function
    'Mod 2021/06/30
    Public Function isLiteMoreVer14(ByRef pro As MdlHNRHeader.STR_PROJECT, Optional ByVal SpindleIndex As Integer = 0, Optional SH As String = "") As Boolean

        ' Applies the same logic and threshold as isLiteMoreVer13, but SpindleIndex is optional
        ' and defaults to spindle 0.
        On Error GoTo isLiteMoreVer14_Error

        Dim sp As MdlHNRHeader.STR_SPINDLE = pro.Spindle(SpindleIndex)

        Dim intSHVer As Integer

        isLiteMoreVer14 = False

        If pro.ControllerType <> MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then Exit Function
        'Mod 2021/06/30
        Dim strLiteSHVer As String = SH
        If strLiteSHVer = "" Then
            If sp.SysInfo.strSHVer = "" Then Return True
            strLiteSHVer = sp.SysInfo.strSHVer
        End If

        ' The same test as above: "14…" gives 20 and True, while "13…" gives 19 and False.
        intSHVer = Convert.ToInt32(strLiteSHVer.Substring(0, 2), 16)
        If intSHVer >= 20 Then 'Mod 2021/06/30 2023/02/01
            Return True
        Else
            Return False
        End If


isLiteMoreVer14_Error:
        isLiteMoreVer14 = False

    End Function

    Public Function isType4(ByRef spdl As MdlHNRHeader.STR_SPINDLE, ByRef pro As MdlHNRHeader.STR_PROJECT, Optional H8S As String = "") As Boolean
        ' Resume Next skips any statement that fails, so an error leaves isType4 at the last value
        ' it was given.
        On Error Resume Next
        Dim strH8SVer As String
        Dim lngH8sVersion As Integer

        isType4 = False

        ' Relies on Enum_ControllerType's order: Lite and every type after it are never type 4.
        If pro.ControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then Exit Function

        strH8SVer = H8S
        If strH8SVer = "" Then
            strH8SVer = spdl.SysInfo.strH8SVer
        End If
        lngH8sVersion = Val(Mid(strH8SVer, 2, 2))
        ' Characters 2–3 must fall in 22–39 inclusive. For example, "X30" is True and "X40" is
        ' False.
        isType4 = (INTVersion4Controller <= lngH8sVersion) And (lngH8sVersion <= INTType4Controller) '2020/07/20 7.130
    End Function

    ''' <summary>
    ''' When the unit is inlbs, shows message 184 and returns False.
    ''' </summary>
    Public Function checkUnit_inlbs(sysPara As MdlHNRHeader.STR_SYSPARA) As Boolean
        If sysPara.S_PRM_UNIT = MdlHNRHeader.enmUnit.inlbs Then
            gMsgOut(184, "")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns False for non-Lite projects and True when the spindle's SH version is empty.
    ''' Otherwise it parses the whole SH string as hex and compares it with the threshold. A string
    ''' that is not hex throws here, and the isOverType* callers turn that into False through their
    ''' own handlers.
    ''' </summary>
    Public Function checkLiteAllVersion(ByRef pro As MdlHNRHeader.STR_PROJECT, ByRef sIdx As Integer, enCheckVersion As en_IntLiteAllVersion) As Boolean
        If pro.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
            If pro.Spindle(sIdx).SysInfo.strSHVer = "" Then Return True

            Dim ConvertInt As Integer = Convert.ToInt32(pro.Spindle(sIdx).SysInfo.strSHVer, 16)
            If ConvertInt >= enCheckVersion Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    '//APIから承ったmodiから実装した関数
    Public Function isOverType6_2(ByRef prj As MdlHNRHeader.STR_PROJECT, ByRef sIdx As Integer) As Boolean
        ' Lite projects are judged by SH version or file version, and Handy2000 projects by H8S
        ' version or file version. Any type ordered at or after CordLess passes at once.
        On Error GoTo ErrorHandle
        Dim intVal As Integer = 0

        If prj.ControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then Return True

        If prj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
            '//2Lite


            If Trim(prj.Spindle(sIdx).SysInfo.strSHVer) <> "" Then

                ' When a Lite SH version is present, the decision rests on that version alone,
                ' with a threshold of &H1041.
                If checkLiteAllVersion(prj, sIdx, en_IntLiteAllVersion.Ver1041) Then
                    Return True
                Else
                    Return False
                End If

            End If


            '//V1.5で対応
            'Mod 2021/06/30
            If prj.dblIsFileVer = CONTROLLER_TYPE.NONE Then
                ' A dblIsFileVer of 0 means no SetControllerType_ call filled it, and that case is
                ' treated as new enough.
                Return True
            ElseIf prj.dblIsFileVer >= 6.02 Then
                Return True
            Else
                Return False
            End If
        ElseIf prj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then
            '//CordLess
            Return True
        Else
            If Trim(prj.Spindle(sIdx).SysInfo.strH8SVer) <> "" Then
                ' Reads characters 2–5 of the trimmed H8S string. For example, "X3111" gives 3111
                ' and True, while "X3110" gives False. Shorter strings or strings that are not
                ' numeric raise an error and return False.
                intVal = Integer.Parse(Trim(prj.Spindle(sIdx).SysInfo.strH8SVer).Substring(1, 4))
                Return intVal >= 3111
            Else
                ' Without an H8S version, files of generation HNR2K2 or HNR2K3 never qualify.
                If prj.isFileVer <= MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K3 And prj.isFileVer <> MdlFileAndCtrVer.CONTROLLER_TYPE.NONE Then
                    Return False
                Else
                    If prj.dblIsFileVer = CONTROLLER_TYPE.NONE Then
                        Return True
                    ElseIf prj.dblIsFileVer >= 6.02 Then
                        Return True
                    Else
                        Return False

                    End If
                End If
            End If
        End If

' Reached only when an error occurs, because every path above returns first.
ErrorHandle:
        Return False
    End Function

    Public Function isOverType5_2(ByRef prj As MdlHNRHeader.STR_PROJECT, ByRef sIdx As Integer) As Boolean
        ' Has the same structure as isOverType6_2 but lower thresholds: Lite &H1021, H8S
        ' characters 2–3 at least 31, and dblIsFileVer at least 6.
        On Error GoTo ErrorHandle
        Dim intVal As Integer = 0

        If prj.ControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then Return True

        If prj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
            '//2Lite
            If Trim(prj.Spindle(sIdx).SysInfo.strSHVer) <> "" Then
                If checkLiteAllVersion(prj, sIdx, en_IntLiteAllVersion.Ver1021) Then
                    Return True
                Else
                    Return False
                End If
            End If

            '//V1.5で対応
            'Mod 2021/06/30
            If prj.dblIsFileVer = CONTROLLER_TYPE.NONE Then
                Return True
            ElseIf prj.dblIsFileVer >= 6 Then
                Return True
            Else
                Return False
            End If
        ElseIf prj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then
            '//CordLess
            Return True
        Else
            If Trim(prj.Spindle(sIdx).SysInfo.strH8SVer) <> "" Then
                ' For example, "X31…" gives 31 and True, while "X30…" gives False.
                intVal = Integer.Parse(Trim(prj.Spindle(sIdx).SysInfo.strH8SVer).Substring(1, 2))
                Return intVal >= INTVersion5_1Controller
            Else
                If prj.isFileVer <= MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K3 And prj.isFileVer <> MdlFileAndCtrVer.CONTROLLER_TYPE.NONE Then
                    Return False
                Else
                    If prj.dblIsFileVer = CONTROLLER_TYPE.NONE Then
                        Return True
                    ElseIf prj.dblIsFileVer >= 6 Then
                        Return True
                    Else
                        Return False

                    End If
                End If
            End If
        End If


ErrorHandle:
        Return False
    End Function

    Public Function isOverType5_1(ByRef prj As MdlHNRHeader.STR_PROJECT, ByRef sIdx As Integer) As Boolean
        ' Identical to isOverType5_2 except that the Lite SH threshold is &H1020.
        On Error GoTo ErrorHandle
        Dim intVal As Integer = 0

        If prj.ControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then Return True

        If prj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
            '//2Lite
            If Trim(prj.Spindle(sIdx).SysInfo.strSHVer) <> "" Then
                If checkLiteAllVersion(prj, sIdx, en_IntLiteAllVersion.ver1020) Then
                    Return True
                Else
                    Return False
                End If
            End If

            '//V1.5で対応
            'Mod 2021/06/30
            If prj.dblIsFileVer = CONTROLLER_TYPE.NONE Then
                Return True
            ElseIf prj.dblIsFileVer >= 6 Then
                Return True
            Else
                Return False
            End If
        ElseIf prj.ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then
            '//CordLess
            Return True
        Else
            If Trim(prj.Spindle(sIdx).SysInfo.strH8SVer) <> "" Then
                intVal = Integer.Parse(Trim(prj.Spindle(sIdx).SysInfo.strH8SVer).Substring(1, 2))
                Return intVal >= INTVersion5_1Controller
            Else
                If prj.isFileVer <= MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K3 And prj.isFileVer <> MdlFileAndCtrVer.CONTROLLER_TYPE.NONE Then
                    Return False
                Else
                    If prj.dblIsFileVer = CONTROLLER_TYPE.NONE Then
                        Return True
                    ElseIf prj.dblIsFileVer >= 6 Then
                        Return True
                    Else
                        Return False

                    End If
                End If
            End If
        End If

ErrorHandle:
        Return False
    End Function

    '//Add 2021/06/09
    Public Function isOverType5_1(ByRef controllerType As MdlHNRHeader.Enum_ControllerType, ByVal SoftVersion As String) As Boolean
        ' This overload takes a controller type and a version string instead of a project. Unlike
        ' the project overloads, an empty non-Lite string returns False, not True.
        On Error GoTo ErrorHandle
        Dim intVal As Integer = 0

        If controllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then Return True

        If controllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
            '//2Lite
            Dim intVer As Integer = Convert.ToInt32(SoftVersion, 16)
            ' The Lite string is parsed whole as hex. For example, "1021" is at least &H1020, so
            ' it is True. Text that is not hex goes to ErrorHandle and returns False.
            If intVer >= &H1020 Then
                Return True
            Else
                Return False
            End If
        ElseIf controllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then
            '//CordLess
            Return True
        Else
            '2023/02/01
            If Trim(SoftVersion) <> "" Then
                ' Characters 2–3 must be at least 31.
                intVal = Integer.Parse(Trim(SoftVersion).Substring(1, 2))
                Return intVal >= INTVersion5_1Controller
            Else
                Return False
            End If
            '2023/02/01
        End If

ErrorHandle:
        Return False
    End Function

    Public Function isOverType4_5(ByRef prj As MdlHNRHeader.STR_PROJECT, ByRef sIdx As Integer) As Boolean
        ' Lite and every later controller type pass at once.
        On Error GoTo ErrorHandle
        Dim intVal As Integer = 0

        If prj.ControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then Return True

        'CHECK H8S VERSION
        If Trim(prj.Spindle(sIdx).SysInfo.strH8SVer) <> "" Then
            ' H8S characters 2–3 must be at least 30. For example, "X30…" is True and "X22…" is
            ' False.
            intVal = Integer.Parse(Trim(prj.Spindle(sIdx).SysInfo.strH8SVer).Substring(1, 2))
            Return intVal >= INTVersion4_5Controller

        Else
            If prj.isFileVer <= MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K3 And prj.isFileVer <> MdlFileAndCtrVer.CONTROLLER_TYPE.NONE Then
                Return False
            Else
                'dblIsFileVer毎のVer
                If prj.dblIsFileVer = CONTROLLER_TYPE.NONE Then
                    ' Without an H8S version, an unset dblIsFileVer (0) passes. Otherwise the
                    ' version needs at least 4.05, as a setter builds from major 4 and minor 5.
                    Return True
                ElseIf prj.dblIsFileVer >= 4.05 Then
                    Return True
                Else
                    Return False

                End If
            End If
        End If

ErrorHandle:
        Return False
    End Function


    ''' <summary>
    ''' Returns True for Lite and later types, and for an empty H8S version.
    ''' </summary>
    Public Function isOverType4(ByRef spdl As MdlHNRHeader.STR_SPINDLE, intControllerType As MdlHNRHeader.Enum_ControllerType) As Boolean
        Dim Num As Integer
        Dim oadj As Integer

        On Error GoTo isOverType4_Error

        isOverType4 = False

        If intControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then isOverType4 = True : Exit Function
        If spdl.SysInfo.strH8SVer = "" Then isOverType4 = True : Exit Function

        Num = Val(Mid(spdl.SysInfo.strH8SVer, 3, 1))
        oadj = Val(Mid(spdl.SysInfo.strH8SVer, 2, 1))

        ' True when the third H8S character is at least 2 or the second is at least 3. For
        ' example, "X22" and "X30" are True, while "X21" is False.
        isOverType4 = (Num >= 2) Or (oadj >= 3)

        Exit Function


isOverType4_Error:
        isOverType4 = False

    End Function

    Public Function checkType4(pro As MdlHNRHeader.STR_PROJECT, SIdx As Integer) As Boolean
        checkType4 = False

        ' Later assignments override this one, so the order matters: an empty H8S version forces
        ' True, then the HNR2K2/HNR2K3 generation rule forces False last.
        checkType4 = isOverType4(pro.Spindle(SIdx), pro.ControllerType)

        If pro.Spindle(SIdx).SysInfo.strH8SVer = "" Then
            checkType4 = True
        End If
        If pro.isFileVer <= MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K3 And pro.isFileVer <> MdlFileAndCtrVer.CONTROLLER_TYPE.NONE Then
            checkType4 = False
        End If
    End Function

    ''' <summary>
    ''' Returns False for Lite and later types.
    ''' </summary>
    Public Function isType2(ByRef spdl As MdlHNRHeader.STR_SPINDLE, ByRef pro As MdlHNRHeader.STR_PROJECT, Optional H8S As String = "") As Boolean
        Dim strH8SVer As String
        Dim lngH8sVersion As Integer

        On Error GoTo isType2_Error

        isType2 = False

        If pro.ControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then Exit Function

        strH8SVer = H8S
        If strH8SVer = "" Then
            strH8SVer = spdl.SysInfo.strH8SVer
        End If

        ' If the version string has no third character, the result depends only on whether
        ' isFileVer is HNR2K2.
        If Mid(strH8SVer, 3, 1) = "" Then
            If pro.isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K2 Then
                isType2 = True
            Else
                isType2 = False
            End If
            Exit Function
        End If
        ' Otherwise, characters 2–3 must equal exactly 20.
        lngH8sVersion = Val(Mid(strH8SVer, 2, 2))

        isType2 = (lngH8sVersion = INTVersion2Controller)

        Exit Function


isType2_Error:
        isType2 = False

    End Function

    Public Function isType3(ByRef spdl As MdlHNRHeader.STR_SPINDLE, ByRef pro As MdlHNRHeader.STR_PROJECT, Optional H8S As String = "") As Boolean
        Dim strH8SVer As String
        Dim lngH8sVersion As Integer

        On Error GoTo isType3_Error

        isType3 = False

        ' Returns False for Lite and later types.
        If pro.ControllerType >= MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then Exit Function

        strH8SVer = H8S
        If strH8SVer = "" Then
            strH8SVer = spdl.SysInfo.strH8SVer
        End If

        If Mid(strH8SVer, 3, 1) = "" Then
            If pro.isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.HNR2K3 Then
                isType3 = True
            Else
                isType3 = False
            End If
            isType3 = False
            Exit Function
        End If
        ' A string with a third character qualifies only if characters 2–3 equal exactly 21.
        lngH8sVersion = Val(Mid(strH8SVer, 2, 2))

        isType3 = (lngH8sVersion = INTVersion3Controller)

        Exit Function


isType3_Error:
        isType3 = False

    End Function

    ''' <summary>
    ''' Does not check the controller type. It only tests whether the spindle's trimmed H8S string
    ''' equals "HA".
    ''' </summary>
    Public Function isTypeLite1(ByRef spdl As MdlHNRHeader.STR_SPINDLE) As Boolean
        Dim h8sver As String

        On Error GoTo isTypeLite1_Error

        ' If strH8SVer cannot be trimmed, the error handler returns False.
        h8sver = spdl.SysInfo.strH8SVer.Trim

        isTypeLite1 = (h8sver = CONST_STR_LITEVER)

        Exit Function


isTypeLite1_Error:
        isTypeLite1 = False

    End Function
End Module
