Imports System.Windows.Forms
Imports System.Resources
Module MdlHeader

    '//////////////////////////////////////////////////////////////////////////////
    '// FileName: MdlHeader.bas
    '// Contents: bvh Define Source
    '// Platform: ZenvaLia.NET
    '// Created: 2013/04/09 - 2012/04/09
    '//////////////////////////////////////////////////////////////////////////////

#Region "API Define"
    Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    ' GetPrivateProfileString, WritePrivateProfileString and GetPrivateProfileInt come from the Kernel32 stand-in (stubs/Kernel32).

    'Constanst for GetSystemMenu 
    Public Const SW_ONE_TO_MENY As Integer = &H0      'Change one to many language
    Public Const SW_MENY_TO_ONE As Integer = &H1       'Change many to one language

    'Constanst for File/Folder Dialog
    Public Const SW_FILE As Integer = &H0      'Change window is file
    Public Const SW_FOLDER As Integer = &H1       'Change window is folder

    'Constanst for INI Access
    Public Const SW_GET As Integer = &H0      'Get INI data
    Public Const SW_PUT As Integer = &H1       'Put INI data

    'Constanst for ChildWindow
    Public Const SW_POS_SIZE As Integer = &H0      'Save Position/Size 
    Public Const SW_POS_ONLY As Integer = &H1       'Save Position only

    '(add 2011-12-26)
    Public gLang As String = ""
    Public gLang2 As String = ""
    'End Add

    Public gCulture As String = ""
    Public gEncode As String = "Default"

    Public gMsgBoxData() As String
    Public gCommonMsgData() As String

#End Region

#Region "Variable Define"


    ' ETIC File Definition
    Public Const VRF_FIELDBUS_TYPE As Integer = -1
    Public Const VRF_FIELDBUS_IN_LEN As Integer = -2
    Public Const VRF_FIELDBUS_OUT_LEN As Integer = -3
    Public Const VRF_FIELDBUS_ENDIAN As Integer = -4

    ''' <summary>
    ''' Both folder values start with a backslash, so they are meant to be appended to a base path
    ''' that has no trailing separator.
    ''' </summary>
    Public Const STR_BRIRITEC_CONFIG As String = "\BRIRITEC\EH2"
    Public Const STR_OEM_CONFIG As String = "\X-PAQ ASG EH2 SERIES"

    ''' <summary>
    ''' Holds the standard folder until set_STR_CONFIG_path runs, so an OEM build reading it before
    ''' that call gets the standard folder.
    ''' </summary>
    Public STR_CONFIG_path As String = "\BRIRITEC\EH2"
    Public Sub set_STR_CONFIG_path()
        ' Only HA_OEM selects the OEM folder; every other toggle type falls back to the standard
        ' one.
        If MdlHNRHeader.CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.HA_OEM Then
            STR_CONFIG_path = STR_OEM_CONFIG
        Else
            STR_CONFIG_path = STR_BRIRITEC_CONFIG
        End If
    End Sub

    Public Const STR_BRIRITEC_PATH_SETTINGS As String = "\Settings"
    Public Const STR_BRIRITEC_PATH_TEMP As String = "\Temp"
    Public Const STR_BRIRITEC_CONFIG_DAT As String = ".dat"

    ''' <summary>
    ''' These two names have no leading backslash, unlike FrmSize.dat below, so callers must add the
    ''' separator themselves for these but not for FrmSize.
    ''' </summary>
    Public Const STR_BRIRITEC_CONFIG_LANConfig As String = "LANConfig.dat"
    Public Const STR_BRIRITEC_CONFIG_COMConfig As String = "COMConfig.dat"
    Public Const STR_BRIRITEC_CONFIG_FrmSize As String = "\FrmSize.dat"

    Public Const STR_BRIRITEC_CONFIG_ZenvaLia2 As String = "ZenvaLia2"

    Public Const STR_BRIRITEC_CONFIG_PASSWD As String = "PASSWD.DAT"

    'lancom config const string
    Public Const STR_LANCOM_CONFIG_DEFAULT_NAME As String = "DEFAULT"
    Public Const STR_LANCOM_CONFIG_DEFAULT_IP As String = "192.168.200.169"
    Public Const STR_LANCOM_CONFIG_DEFAULT_COM As String = "COM1"
    ''' <summary>
    ''' Keep this number in step with the COM name above.
    ''' </summary>
    Public Const INT_LANCOM_CONFIG_DEFAULT_COM As Integer = 1

#End Region

End Module
