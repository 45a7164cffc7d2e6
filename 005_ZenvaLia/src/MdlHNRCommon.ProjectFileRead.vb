Option Strict Off
Option Explicit On

Imports System.IO
Imports ZenvaLia.Models

Partial Module MdlHNRCommon

    ''' <summary>
    ''' Reads the project file at Pro.iniFile.FILE_FILEDIRECTORY into Pro: every section and key
    ''' that projectWrite writes (key names from ini\AddressDEF.ini), in the layout of the file's
    ''' version (the older Type2/3/4 layouts leave fields out, as projectWrite's ExportVer does).
    ''' The controller type follows the file's extension (.hnr2/.hnr2a Type2-3, .hnr2b Type4,
    ''' .hnr2c Lite, .hnr2d Cordless). Returns 0 when read, -1 when the file is missing (message
    ''' 60) or is not a project file (message 26).
    ''' </summary>
    Public Function projectRead(ByRef Pro As STR_PROJECT, ByVal idx As Integer) As Integer
        Dim HeaderStr As String
        Dim DecStr As String
        Dim LenStr As String
        Dim iLoop As Integer
        Dim jLoop As Integer
        Dim kLoop As Integer
        Dim TmpLong As Long
        Dim TmpNo As Integer
        Dim BitPos As Integer
        Dim WkStr As String
        Dim gakannkaisuu As Integer
        Dim bolID500 As Boolean
        Dim FuncLimit As ModelFunctionLimit
        Dim tmpbit As UInt16
        Dim bitstr As String
        Dim bitstr2 As String
        ' rdWkStr holds the packed value of the key being decoded, and posWkStr is the character
        ' cursor into it. TakeHex, TakeCsv and TakeRest take the cursor ByRef and move it past
        ' each field they consume. For that reason every ReadIniString into rdWkStr is paired with
        ' posWkStr = 0 on the same line; without the reset, the first field of a new key would be
        ' taken from the old offset.
        Dim rdWkStr As String = ""
        Dim posWkStr As Integer
        ' A second value-and-cursor pair, used by the I/O allocation blocks. It works like rdWkStr
        ' and posWkStr and is likewise reset to 0 each time a new key is read into it.
        Dim rdDecStr As String = ""
        Dim posDecStr As Integer
        ' ExportVer decides which optional fields exist in the file. 0 means the full layout, and
        ' 2, 3 or 4 an older export layout. Each version test below has the form "ExportVer = 0 Or
        ' ExportVer >= n", so a field guarded by n is read for full-layout files and for export
        ' layouts from n upward.
        Dim ExportVer As Integer
        ' The path is captured before Pro.Init runs on this same Pro, and is written back just
        ' after Init. That keeps the project pointing at the file it was read from, whatever Init
        ' does to iniFile.
        Dim FileName As String = Pro.iniFile.FILE_FILEDIRECTORY

        ' Both validity checks run before the cursor is changed and before Pro.Init, so a -1
        ' return leaves Pro exactly as the caller passed it and the cursor as it was.
        If String.IsNullOrEmpty(FileName) OrElse Not File.Exists(FileName) Then
            gMsgOut(60, "")
            Return -1
        End If
        ' The HEADER/FILEKEY value must equal "HNRFILE_" character for character. Any other text
        ' rejects the file, including the empty default returned when the key is absent.
        If ReadIniString("HEADER", "FILEKEY", "", FileName) <> "HNRFILE_" Then
            gMsgOut(26, "")
            Return -1
        End If

        ' The wait cursor is set only after the checks pass, so neither early return has to
        ' restore it.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Init with idx puts every field at its starting value. Almost every read below passes the
        ' current field as its fallback, so a key the file lacks leaves the value Init gave. It
        ' does not leave a value from a project that occupied Pro before.
        Pro.Init(idx)
        ' Restores the path captured before Init. The reads below take the file name from
        ' Pro.iniFile.FILE_FILEDIRECTORY, so this must come before the first of them.
        Pro.iniFile.FILE_FILEDIRECTORY = FileName

        ' The file version tells the layout: majors 2 to 4 are the Type2/3/4 export layouts.
        Pro.FileVersion = ReadIniString("HEADER", "EMF03#0200", "", FileName)
        ' Only the first two characters decide the major number. For "03.10", Left gives "03", Val
        ' gives 3 and ExportVer becomes 3. For "05.00", 5 lies outside 2 to 4, so ExportVer
        ' becomes 0, the full layout. An empty or non-numeric version also gives 0.
        Dim major As Integer = CInt(Val(Left(Pro.FileVersion, 2)))
        ' Because ExportVer can only be 0, 2, 3 or 4, a test "ExportVer >= 5" further down holds
        ' only when ExportVer is 0.
        ExportVer = If(major >= 2 AndAlso major <= 4, major, 0)
        ' The extension is lowered before the comparison, so upper- and lower-case spellings pick
        ' the same controller type. The type is fixed here, before any section is read, because
        ' later blocks test Pro.ControllerType: the soft dip switches, cordless LED words,
        ' cordless parameters, fieldbus addresses and PFCS settings.
        Select Case Path.GetExtension(FileName).ToLower
            Case MdlFileAndCtrVer.CONST_STR_EXTENSION_LITE
                SetControllerType_HNR2KL(Pro)
            Case MdlFileAndCtrVer.CONST_STR_EXTENSION_CORDLESS
                SetControllerType_HNR2KC(Pro)
            Case MdlFileAndCtrVer.CONST_STR_EXTENSION_TYPE4
                SetControllerType_HNR2K4(Pro)
            ' Any other extension falls back on the file's major version. Major 2 and 3 select
            ' those types; every other value, including 0 and 5 or more, selects Type4.
            Case Else
                If major = 2 Then
                    SetControllerType_HNR2K2(Pro)
                ElseIf major = 3 Then
                    SetControllerType_HNR2K3(Pro)
                Else
                    SetControllerType_HNR2K4(Pro)
                End If
        End Select
        ' A wider numeric view of the same version text. For "03.10", Left(…, 5) is "03.10" and
        ' Val gives 3.1. Val stops at the first character it cannot use, so "02.5x" gives 2.5 and
        ' an empty version gives 0.
        Pro.dblIsFileVer = Val(Left(Pro.FileVersion, 5))

        HeaderStr = "EMF03"
        DecStr = "0200"
        DecStr = "0280"
        ' In "s" mode with a String as the current value, ReadIniValue returns the raw text
        ' unchanged. A missing key leaves the name Init set.
        Pro.Name = ReadIniValue("HEADER", HeaderStr & "#" & DecStr, Pro.Name, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        Pro.CName(0) = ReadIniValue("HEADER", "CONTROLER_NAME", Pro.CName(0), Pro.iniFile.FILE_FILEDIRECTORY, "s")
        DecStr = ReadIniString("HEADER", "PROJECT_PATH", "PROJECT_PATH", Application.StartupPath & "\ini\AddressDEF.ini")
        ' Key names for this file come from ini\AddressDEF.ini. When that file lacks the entry,
        ' ReadIniString's default here is the literal name itself, so SPINDLE_CNT is then looked
        ' up in the project file directly.
        DecStr = ReadIniString("HEADER", "SPINDLE_CNT", "SPINDLE_CNT", Application.StartupPath & "\ini\AddressDEF.ini")
        ' SpindleCnt bounds every per-spindle loop below. If it reads as 0, those loops do
        ' nothing, and only the sections read for spindle 0 outside them are filled.
        Pro.SpindleCnt = ReadIniValue("HEADER", DecStr, Pro.SpindleCnt, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        ' The port settings appear once in HEADER and are stored on spindle 0 only. Their key
        ' names are written literally rather than looked up in AddressDEF.ini.
        iLoop = 0
        DecStr = "PORT_SW"
        Pro.Spindle(iLoop).Port.Sw = ReadIniValue("HEADER", DecStr, Pro.Spindle(iLoop).Port.Sw, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        DecStr = "PORT_COM_PORT"
        Pro.Spindle(iLoop).Port.Com.Port = ReadIniValue("HEADER", DecStr, Pro.Spindle(iLoop).Port.Com.Port, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        DecStr = "PORT_LAN_IPADDRESS"
        Pro.Spindle(iLoop).Port.Lan.IPAddress = ReadIniValue("HEADER", DecStr, Pro.Spindle(iLoop).Port.Lan.IPAddress, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        DecStr = "PORT_CONNECTIONNAME"
        Pro.Spindle(iLoop).Port.CName = ReadIniValue("HEADER", DecStr, Pro.Spindle(iLoop).Port.CName, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        ' Per-spindle sections carry the 1-based spindle number as a suffix. The spindle at index
        ' 1 is read from SPINDLEHEADER2, TOOL2, SYSTEM12, SYSTEM22, PROGRAM2 and MULTICH2. The
        ' spindle-0 controller name read from HEADER above is overwritten here if SPINDLEHEADER1
        ' also holds one.
        For iLoop = 0 To Pro.SpindleCnt - 1
            Pro.CName(iLoop) = ReadIniValue("SPINDLEHEADER" & (iLoop + 1).ToString, "CONTROLER_NAME", Pro.CName(iLoop), Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = "TOOLSW"
            Pro.Spindle(iLoop).ToolSw = ReadIniValue("SPINDLEHEADER" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).ToolSw, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = "TYPE"
            Pro.Spindle(iLoop).Type = ReadIniValue("SPINDLEHEADER" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).Type, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            ' Tool keys are "segment#address" pairs. SEG supplies the segment and each field's
            ' AddressDEF.ini entry supplies the address. If an entry is absent, "NOADD" becomes
            ' part of the key, and the field keeps its current value unless the project file holds
            ' a key of exactly that name.
            HeaderStr = ReadIniString("TOOL", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("TOOL", "MODEL", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).Tool.strModel = ReadIniValue("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.strModel, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("TOOL", "TYPE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).Tool.strType = ReadIniValue("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.strType, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("TOOL", "GEARRATIO", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).Tool.dblGearRatio = ReadIniValue("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.dblGearRatio, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("TOOL", "EXTRATIO", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).Tool.dblExtRatio = ReadIniValue("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.dblExtRatio, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("TOOL", "RATETRQ", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).Tool.lngRateTRQ = ReadIniValue("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.lngRateTRQ, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("TOOL", "MOTORSPEED", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).Tool.lngMotorSpeed = ReadIniValue("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.lngMotorSpeed, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            ' SYSTEM1 keys are plain names taken from AddressDEF.ini, not segment-address pairs.
            ' They are read from SYSTEM1n, where n is the 1-based spindle number, so spindle index
            ' 0 uses SYSTEM11.
            DecStr = ReadIniString("SYSTEM1", "TOOL_TYPE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.strToolType = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strToolType, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "TOOL_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.strToolSerialNum = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strToolSerialNum, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "TIGHTENIND_ID", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.lngTighteningID = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.lngTighteningID, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "TOOL_INTERNAL_GEAR", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.dblToolIntGear = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.dblToolIntGear, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "TOOL_EXTERNAL_GEAR", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.dblToolExtGear = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.dblToolExtGear, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "TOOL_INITIAL0", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.intToolInitial0 = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.intToolInitial0, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "TOOL_CHECK_VALUE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.intToolCheckValue = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.intToolCheckValue, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "BLOCK0_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.strBlock0SerialNum = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strBlock0SerialNum, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "H8S_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.strH8SVer = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strH8SVer, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("SYSTEM1", "SH_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.strSHVer = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strSHVer, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            ' The file keeps the tool's model, type and ratios; the rest (cordless, pulse ...)
            ' comes from the tool model list, found by the type as the program finds it elsewhere
            Dim rdTool As STR_TOOLMODEL = Pro.Spindle(iLoop).Tool
            ' The copy made just above keeps the five values read from TOOLn, because the lookup
            ' by type may replace the spindle's whole tool record. A result of -1 means the type
            ' was not found. The tool then stays as the file gave it, and the attributes the model
            ' list would have supplied keep Init's values.
            If GetToolModel(rdTool.strType, Pro.Spindle(iLoop).Tool) <> -1 Then
                ' The looked-up record is swapped for its clone before the file's model, gear
                ' ratios, rated torque and motor speed are laid back over it. Those writes
                ' therefore go to the clone, not to the record GetToolModel handed back.
                Pro.Spindle(iLoop).Tool = Pro.Spindle(iLoop).Tool.clone
                Pro.Spindle(iLoop).Tool.strModel = rdTool.strModel
                Pro.Spindle(iLoop).Tool.dblGearRatio = rdTool.dblGearRatio
                Pro.Spindle(iLoop).Tool.dblExtRatio = rdTool.dblExtRatio
                Pro.Spindle(iLoop).Tool.lngRateTRQ = rdTool.lngRateTRQ
                Pro.Spindle(iLoop).Tool.lngMotorSpeed = rdTool.lngMotorSpeed
            End If
            ' isZigbee comes from the model lookup just above, which is why the cordless version
            ' keys are read after it. Moving this block earlier would test the flag on the record
            ' as Init or the file left it.
            If Pro.Spindle(iLoop).Tool.isZigbee Then
                DecStr = ReadIniString("SYSTEM1", "WIRELESS_MODULE_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).CordlessInfo.WirelessModuleSoftVer = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.WirelessModuleSoftVer, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("SYSTEM1", "TOOL_SOFT_VERSION1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).CordlessInfo.ToolSoftVer1 = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolSoftVer1, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("SYSTEM1", "TOOL_SOFT_VERSION2", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).CordlessInfo.ToolSoftVer2 = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolSoftVer2, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("SYSTEM1", "SERVODRIVER_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).CordlessInfo.ServoDriverSoftVersion = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ServoDriverSoftVersion, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("SYSTEM1", "TRANS_BOARD_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).CordlessInfo.TransBoardSoftVer = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.TransBoardSoftVer, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("SYSTEM1", "TOOL_WIRELESS_MODULE_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).CordlessInfo.ToolWirelessMdlSoftVer = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolWirelessMdlSoftVer, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                ' The relay-unit keys are read only when the function-limit instance reports
                ' relay-unit mode. The same file read under a configuration without it leaves
                ' those fields at their Init values, even if the keys are present.
                FuncLimit = ModelFunctionLimit.GetInstance()
                If FuncLimit.ModeRelayUnit Then
                    DecStr = ReadIniString("SYSTEM1", "WIRELESS_MODULE_MAC_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    Pro.Spindle(iLoop).CordlessInfo.WirelessModuleMacAddress = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.WirelessModuleMacAddress, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                    DecStr = ReadIniString("SYSTEM1", "WIRELESS_MODULE_32BIT_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    Pro.Spindle(iLoop).CordlessInfo.WirelessModule32bitAddress = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.WirelessModule32bitAddress, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                    DecStr = ReadIniString("SYSTEM1", "RELAY_UNIT_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    Pro.Spindle(iLoop).CordlessInfo.RelayUnitSoftVersion = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.RelayUnitSoftVersion, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                    DecStr = ReadIniString("SYSTEM1", "RELAY_UNIT_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    Pro.Spindle(iLoop).CordlessInfo.RelayUnitSerialNo = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.RelayUnitSerialNo, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                    DecStr = ReadIniString("SYSTEM1", "RELAY_UNIT_SELECT", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    Pro.Spindle(iLoop).CordlessInfo.RelayUnitSelect = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.RelayUnitSelect, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                    DecStr = ReadIniString("SYSTEM1", "BLOCK0_TOOL_MAC_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    Pro.Spindle(iLoop).CordlessInfo.ToolWirelessModuleMacAddress = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolWirelessModuleMacAddress, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                    DecStr = ReadIniString("SYSTEM1", "BLOCK0_TOOL_32BIT_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    Pro.Spindle(iLoop).CordlessInfo.ToolWirelessModule32bitAddress = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolWirelessModule32bitAddress, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                End If
            End If
            ' The spindle's own file-system version is kept apart from Pro.FileVersion read from
            ' HEADER; the two are separate keys.
            DecStr = ReadIniString("SYSTEM1", "FILE_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            Pro.Spindle(iLoop).SysInfo.strFileSysVer = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strFileSysVer, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            ' The soft dip switches are read only for the cordless controller type chosen from the
            ' extension above. For any other type they keep Init's values, even when the file has
            ' them.
            If Pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                DecStr = ReadIniString("SYSTEM1", "SOFT_DIPSW1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).SysInfo.SoftDipSw1 = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.SoftDipSw1, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("SYSTEM1", "SOFT_DIPSW2", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).SysInfo.SoftDipSw2 = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.SoftDipSw2, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            End If
            DecStr = ReadIniString("SYSTEM1", "BLOCK0_CONTROLLER_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            ' strControllerType, read from SYSTEM11 for spindle 0, is used again at the end by the
            ' socket-tray and fieldbus availability checks.
            Pro.Spindle(iLoop).SysInfo.strControllerType = ReadIniValue("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strControllerType, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            HeaderStr = "EMF01"
            DecStr = "0000"
            ' SYSTEM2 values are packed: one key holds a run of 4-digit hex fields, read left to
            ' right. For "000A00FF…", the code address gets 0x000A = 10 and the unit gets 0x00FF =
            ' 255. The order of these TakeHex calls must match the order the fields were written
            ' in. Adding or dropping a call shifts every later field by four characters.
            rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            Pro.Spindle(iLoop).SysPara.S_PRM_CODE_ADDRESS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_CODE_ADDRESS)
            Pro.Spindle(iLoop).SysPara.S_PRM_UNIT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_UNIT)
            Pro.Spindle(iLoop).SysPara.S_PRM_EX_GEAR_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_EX_GEAR_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_EX_GEAR_RATIO = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_EX_GEAR_RATIO)
            Pro.Spindle(iLoop).SysPara.S_PRM_SYSTEM_SPAN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_SYSTEM_SPAN)
            Pro.Spindle(iLoop).SysPara.S_PRM_SPAN_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_SPAN_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_SYSTEM_ANG_SPAN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_SYSTEM_ANG_SPAN)
            Pro.Spindle(iLoop).SysPara.S_PRM_ANG_SPAN_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_ANG_SPAN_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_RVS_TRQ_LIMIT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_RVS_TRQ_LIMIT)
            Pro.Spindle(iLoop).SysPara.S_PRM_PRCAL_CHECK = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PRCAL_CHECK)
            Pro.Spindle(iLoop).SysPara.S_PRM_SAFETY_LEVEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_SAFETY_LEVEL)
            Pro.Spindle(iLoop).SysPara.S_PRM_SAFETY_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_SAFETY_TIME)
            Pro.Spindle(iLoop).SysPara.S_PRM_CH_CONT_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_CH_CONT_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_ID_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_ID_SELECT)
            ' Key 000E holds a single free-form value, so TakeRest returns everything from the
            ' cursor to the end as text instead of cutting hex fields.
            DecStr = "000E"
            rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            Pro.Spindle(iLoop).SysPara.S_PRM_ID_POSITION = TakeRest(rdWkStr, posWkStr, Pro.Spindle(iLoop).SysPara.S_PRM_ID_POSITION)
            DecStr = "0010"
            rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            ' The Type2 layout has no ID lock word. For ExportVer 2 the cursor stays at 0 and the
            ' counter is taken from characters 0–3. In Type3 and later, the ID lock occupies
            ' characters 0–3 and the counter characters 4–7.
            If ExportVer = 0 Or ExportVer >= 3 Then
                Pro.Spindle(iLoop).SysPara.S_PRM_ID_LOCK = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_ID_LOCK)
            End If
            ' In the full layout this key holds 49 words (196 hex characters), and Type2 holds 48.
            ' If the value ends early, every field from that point on keeps its current value,
            ' because TakeHex stops without moving the cursor.
            Pro.Spindle(iLoop).SysPara.S_PRM_COUNTER = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_COUNTER)
            Pro.Spindle(iLoop).SysPara.S_PRM_TRC_SAMPLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TRC_SAMPLE)
            Pro.Spindle(iLoop).SysPara.S_PRM_TRC_START_POINT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TRC_START_POINT)
            Pro.Spindle(iLoop).SysPara.S_PRM_TRC_OVER = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TRC_OVER)
            Pro.Spindle(iLoop).SysPara.S_PRM_TRQ_RAMP_GAIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TRQ_RAMP_GAIN)
            Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR)
            Pro.Spindle(iLoop).SysPara.S_PRM_START_OFF_DELAY_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_START_OFF_DELAY_TIME)
            Pro.Spindle(iLoop).SysPara.S_PRM_PLC_DATA_LENGTH = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PLC_DATA_LENGTH)
            Pro.Spindle(iLoop).SysPara.S_PRM_PLC_STOP_BIT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PLC_STOP_BIT)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC1_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC1_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC1_BOARDRATE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC1_BOARDRATE)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC1_PARITY = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC1_PARITY)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC1_DATA_LENGTH = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC1_DATA_LENGTH)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC1_STOP_BIT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC1_STOP_BIT)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC1_DATA_OUT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC1_DATA_OUT)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC2_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC2_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC2_BOARDRATE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC2_BOARDRATE)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC2_PARITY = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC2_PARITY)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC2_DATA_LENGTH = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC2_DATA_LENGTH)
            Pro.Spindle(iLoop).SysPara.S_PRM_PC2_STOP_BIT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PC2_STOP_BIT)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS0 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS0)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS1 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS1)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS2 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS2)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS3 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS3)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK0 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK0)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK1 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK1)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK2 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK2)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK3 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK3)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY0 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY0)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY1 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY1)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY2 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY2)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY3 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY3)
            Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_ALIVE_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_ALIVE_TIME)
            Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_TYPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_TYPE)
            Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_BYTE_ORDER = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_BYTE_ORDER)
            Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH)
            Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH)
            Pro.Spindle(iLoop).SysPara.S_PRM_STATICTICS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_STATICTICS)
            Pro.Spindle(iLoop).SysPara.S_PRM_MULTISPINDLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_MULTISPINDLE)
            Pro.Spindle(iLoop).SysPara.S_PRM_JUDGE_OUT_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_JUDGE_OUT_TIME)
            Pro.Spindle(iLoop).SysPara.S_PRM_BUZZER_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_BUZZER_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_SW_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_SW_SELECT)
            Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_TIGHTENING = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_TIGHTENING)
            Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_LOOSENING = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_LOOSENING)
            Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_CONTINUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_CONTINUE)
            Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_TIME)
            Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT)
            Pro.Spindle(iLoop).SysPara.MultiSpdlUpd = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.MultiSpdlUpd)
            Dim TempLED As Integer
            ' The trace-arm parameters and the tool LED words exist only from the Type4 layout on.
            ' Earlier exports leave all of them at Init's values.
            If ExportVer = 0 Or ExportVer >= 4 Then
                TempLED = 0
                HeaderStr = "EMF01"
                DecStr = "0040"     ''fmp2kのみとして
                rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                ' These 0040 words are read in a fixed order: table select, two lengths, the
                ' length offset and the arm type. The three leads, the three pulse counts and then
                ' the LED words follow.
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_TABLE_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_TABLE_SELECT)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH1 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH1)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH2 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH2)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH2_OFFSET = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH2_OFFSET)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_ARM_TYPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_ARM_TYPE)
                ' One 4-digit field between the arm type and the X lead is stepped over without
                ' being stored. The X lead is therefore taken from characters 24–27, not 20–23.
                posWkStr += 4
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_X_LEAD = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_X_LEAD)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Y_LEAD = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Y_LEAD)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Z_LEAD = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Z_LEAD)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_X_PULS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_X_PULS)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Y_PULS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Y_PULS)
                Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Z_PULS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Z_PULS)
                ' LED words use 0 rather than the current value as their fallback. A value that
                ' ends early still yields 0, and that 0 is passed with True to
                ' ConvertToolLedAssignData together with the assignment field it concerns.
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TOOL_CW_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TOOL_CCW_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_SYS_ERROR_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_RESET_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_OK_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_HIGH_NG_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_LOW_NG_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_JOB_OK_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_JOB_NG_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_NX_OK_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_NX_NG_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_LOCK_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TOOL_LOCK_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_CH_INVALID_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_JOB_INVALID_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_ID_INVALID_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_REV_INVALID_LED, True)
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_POS_INVALID_LED, True)
                ' The cordless type has five extra LED words at this point, which moves the
                ' socket-tray word behind them. Counting from word 0 at the table select, it is
                ' word 31 (characters 124–127) for other types and word 36 (characters 144–147)
                ' for cordless.
                If Pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                    TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED, True)
                    TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED, True)
                    TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED, True)
                    TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_BATTERY_ALARM_LED, True)
                    TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_UPDATING_PARAM_LED, True)
                End If
                TempLED = TakeHex(rdWkStr, posWkStr, 4, 0) : ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED, True)
            End If
            ' The ">= 5" part holds only when ExportVer is 0, so these fieldbus address words are
            ' read only from full-layout files, and only when ControllerType is 1 or above.
            ' Otherwise they keep Init's values.
            If (Pro.ControllerType >= 1 And (ExportVer = 0 Or ExportVer >= 5)) Then
                HeaderStr = "EMF01"
                DecStr = "0080"
                rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).SysPara.S_PRM_DVICENET_MACID = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_DVICENET_MACID)
                Pro.Spindle(iLoop).SysPara.S_PRM_DVICENET_BAUDRATE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_DVICENET_BAUDRATE)
                Pro.Spindle(iLoop).SysPara.S_PRM_PROFIBUS_NODE_ADDRESS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_PROFIBUS_NODE_ADDRESS)
                Pro.Spindle(iLoop).SysPara.S_PRM_CCLINK_STATION_NUMBER = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_CCLINK_STATION_NUMBER)
                Pro.Spindle(iLoop).SysPara.S_PRM_CCLINK_BAUD_RATE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_CCLINK_BAUD_RATE)
                Pro.Spindle(iLoop).SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS)
            End If
            ' Cordless-only settings come from three keys. 0070 holds five packed words (display,
            ' power, the two battery levels and the tool light). 00E0 holds the wireless channel
            ' as text. 00E1 holds two packed words.
            If Pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                HeaderStr = "EMF01"
                DecStr = "0070"
                rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).SysPara.S_PRM_DISPLAY_OFF_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_DISPLAY_OFF_TIME)
                Pro.Spindle(iLoop).SysPara.S_PRM_POWER_OFF_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_POWER_OFF_TIME)
                Pro.Spindle(iLoop).SysPara.S_PRM_BATTERY_ALARM_LEVEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_BATTERY_ALARM_LEVEL)
                Pro.Spindle(iLoop).SysPara.S_PRM_BATTERY_ERROR_LEVEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_BATTERY_ERROR_LEVEL)
                Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_LIGHT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_LIGHT)
                DecStr = "00E0"
                rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                ' The wireless channel is kept as free text, the whole of the 00E0 value, so it is
                ' not limited to four hex digits.
                Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_CHANNEL = TakeRest(rdWkStr, posWkStr, Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_CHANNEL)
                DecStr = "00E1"
                rdWkStr = ReadIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_TX_POWER = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_TX_POWER)
                Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT)
            End If
            ' Trace-system information exists only from Type4 on and is read from TRACESYSTEM1n
            ' for each spindle.
            If ExportVer = 0 Or ExportVer >= 4 Then
                DecStr = ReadIniString("TRACESYSTEM1", "TCU_REDAY", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                ' In mode "x" the whole value is parsed as one hex number, so "00FF" becomes 255.
                ' An empty value fails to parse and the current value stays. The serial number and
                ' version in between use "s" and stay text.
                Pro.Spindle(iLoop).TraceArmSysInfo.TCU_READY = ReadIniValue("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_READY, Pro.iniFile.FILE_FILEDIRECTORY, "x")
                DecStr = ReadIniString("TRACESYSTEM1", "TCU_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).TraceArmSysInfo.TCU_SERIAL_NUMBER = ReadIniValue("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_SERIAL_NUMBER, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("TRACESYSTEM1", "TCU_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).TraceArmSysInfo.TCU_SOFT_VERSION = ReadIniValue("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_SOFT_VERSION, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("TRACESYSTEM1", "TCU_COORDINATE_OFFSET_X", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X = ReadIniValue("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X, Pro.iniFile.FILE_FILEDIRECTORY, "x")
                DecStr = ReadIniString("TRACESYSTEM1", "TCU_COORDINATE_OFFSET_Y", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = ReadIniValue("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y, Pro.iniFile.FILE_FILEDIRECTORY, "x")
                DecStr = ReadIniString("TRACESYSTEM1", "TCU_COORDINATE_OFFSET_Z", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z = ReadIniValue("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z, Pro.iniFile.FILE_FILEDIRECTORY, "x")
            End If
            ' Program parameters use SEG from AddressDEF.ini, and LEN, the hex distance between
            ' one channel's block and the next. Each channel's packed key is found by stepping
            ' from channel 1's address.
            HeaderStr = ReadIniString("PROGRAM", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            LenStr = ReadIniString("PROGRAM", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            ' 99 channels, indices 0 to 98. The channel number comes from a plain CH_NUMn key and
            ' the parameters from one packed key.
            For kLoop = 0 To 98
                DecStr = "CH_NUM" & (kLoop + 1).ToString
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).No = ReadIniValue("PROGRAM" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).ProgPara.CH(kLoop).No, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                ' The address arithmetic, for example: a base of 0x0100, a LEN of 0x0090 and kLoop
                ' 2 give 0x0100 + 2 × 0x0090 = 0x0220, formatted "0220", so the key is SEG#0220.
                ' Convert.ToInt32(…, 16) raises FormatException for a non-hex entry such as the
                ' NOADD default, and nothing in this function catches it.
                DecStr = ReadIniString("PROGRAM", "CH01_00_CHANNEL_SPAN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(DecStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                ' "X4" pads to at least four upper-case hex digits; an address above 0xFFFF would
                ' simply print with more digits.
                DecStr = TmpLong.ToString("X4")
                rdWkStr = ReadIniString("PROGRAM" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                ' The fields from CH01_00 through CH01_98, 99 words, are present in every layout.
                ' Only the fields after them depend on ExportVer.
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_00_CHANNEL_SPAN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_00_CHANNEL_SPAN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_01_CHANNEL_ANG_SPAN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_01_CHANNEL_ANG_SPAN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_02_FASTENING_METHOD = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_02_FASTENING_METHOD)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_03_START_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_03_START_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_04_PULSE_START_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_04_PULSE_START_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_05_SEAT_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_05_SEAT_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_06_SEAT_TRQ_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_06_SEAT_TRQ_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_07_ANGLE_START_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_07_ANGLE_START_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_08_SNUG_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_08_SNUG_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_09_FINAL_TRQ_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_09_FINAL_TRQ_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_10_TARGET_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_10_TARGET_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_11_FINAL_TRQ_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_11_FINAL_TRQ_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_12_PEAK_TRQ_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_12_PEAK_TRQ_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_13_PEAK_TRQ_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_13_PEAK_TRQ_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_14_FINAL_ANGLE_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_14_FINAL_ANGLE_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_15_TARGET_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_15_TARGET_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_16_FINAL_ANGLE_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_16_FINAL_ANGLE_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_17_STEP_CONTROL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_17_STEP_CONTROL)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_18_TRQ_RAMP = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_18_TRQ_RAMP)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_19_TR_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_19_TR_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_20_TR1_FILTER_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_20_TR1_FILTER_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_21_TR2_FILTER_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_21_TR2_FILTER_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_22_TR2_MONITOR_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_22_TR2_MONITOR_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_23_TR1_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_23_TR1_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_24_TR1_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_24_TR1_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_25_TR2_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_25_TR2_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_26_TR2_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_26_TR2_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_27_BR_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_27_BR_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_28_BR_FILTER_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_28_BR_FILTER_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_29_BR_MONITOR_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_29_BR_MONITOR_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_30_BR_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_30_BR_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_31_BR_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_31_BR_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_32_SOCKET_IN_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_32_SOCKET_IN_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_33_PRE_SEAT_TRQ_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_33_PRE_SEAT_TRQ_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_34_FINAL_TIME_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_34_FINAL_TIME_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_35_FINAL_TIME_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_35_FINAL_TIME_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_36_TOTAL_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_36_TOTAL_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_37_PAUSE_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_37_PAUSE_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_38_SOCKE_IN_SPEED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_38_SOCKE_IN_SPEED)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_39_FIRST_SPEED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_39_FIRST_SPEED)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_40_FINAL_SPEED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_40_FINAL_SPEED)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_41_HIGH_SPEED_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_41_HIGH_SPEED_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_42_HIGH_SPEED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_42_HIGH_SPEED)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_43_HIGH_SPEED_REV = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_43_HIGH_SPEED_REV)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_44_LOW_SPEED_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_44_LOW_SPEED_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_45_LOW_SPEED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_45_LOW_SPEED)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_46_LOW_SPEED_CHANGE_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_46_LOW_SPEED_CHANGE_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_47_DRIVE_MODE_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_47_DRIVE_MODE_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_48_STOP_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_48_STOP_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_49_RUN_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_49_RUN_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_50_PULSE_LEVEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_50_PULSE_LEVEL)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_51_PULSE_COUNT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_51_PULSE_COUNT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_52_DRIVE_CONTROL_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_52_DRIVE_CONTROL_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_53_FIRST_SLOPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_53_FIRST_SLOPE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_54_DRIVE_SLOPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_54_DRIVE_SLOPE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_55_D_END_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_55_D_END_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_56_D_END_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_56_D_END_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_57_MICRO_PULSE_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_57_MICRO_PULSE_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_58_MICRO_PULSE_LEVEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_58_MICRO_PULSE_LEVEL)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_59_MICRO_PULSE_CHG_TRQ = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_59_MICRO_PULSE_CHG_TRQ)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_60_MICRO_PULSE_SLOPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_60_MICRO_PULSE_SLOPE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_61_RVS_PULSE_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_61_RVS_PULSE_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_62_RVS_PULSE_OFF_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_62_RVS_PULSE_OFF_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_63_RVS_PULSE_ON_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_63_RVS_PULSE_ON_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_64_RVS_PULSE_LEVEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_64_RVS_PULSE_LEVEL)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_65_CURRENT_LIMIT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_65_CURRENT_LIMIT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_66_S_MON_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_66_S_MON_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_67_S_MON_START_REV = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_67_S_MON_START_REV)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_68_S_MON_MONITOR_REV = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_68_S_MON_MONITOR_REV)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_69_MONITOR_TRQ_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_69_MONITOR_TRQ_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_70_MONITOR_TRQ_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_70_MONITOR_TRQ_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_71_S_CUR_MON_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_71_S_CUR_MON_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_72_S_CUR_MON_START_REV = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_72_S_CUR_MON_START_REV)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_73_S_CUR_MON_REV = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_73_S_CUR_MON_REV)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_74_S_CUR_MON_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_74_S_CUR_MON_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_75_S_CUR_MON_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_75_S_CUR_MON_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_76_F_CUR_MON_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_76_F_CUR_MON_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_77_F_CUR_MON_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_77_F_CUR_MON_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_78_F_CUR_MON_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_78_F_CUR_MON_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_79_COUNTER_TYPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_79_COUNTER_TYPE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_80_COUNTER_NUMBER = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_80_COUNTER_NUMBER)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_81_COUNTER_METHOD = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_81_COUNTER_METHOD)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_82_DIRECTION = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_82_DIRECTION)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_83_TREND_MONITOR = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_83_TREND_MONITOR)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_84_SAMPLE_SIZE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_84_SAMPLE_SIZE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_85_X_TRQ_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_85_X_TRQ_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_86_X_TRQ_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_86_X_TRQ_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_87_X_ANG_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_87_X_ANG_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_88_X_ANG_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_88_X_ANG_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_89_R_TRQ_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_89_R_TRQ_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_90_R_TRQ_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_90_R_TRQ_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_91_R_ANG_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_91_R_ANG_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_92_R_ANG_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_92_R_ANG_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_93_DATA_OUT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_93_DATA_OUT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_94_RUNDOWN_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_94_RUNDOWN_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_95_RUNDOWN_ANGLE_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_95_RUNDOWN_ANGLE_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_96_RUNDOWN_ANGLE_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_96_RUNDOWN_ANGLE_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_97_COUNT_METHOD_B = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_97_COUNT_METHOD_B)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_98_TOOL_LOCK = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_98_TOOL_LOCK)
                ' A Type2 file has no seat speed control point. The seat torque minimum that
                ' follows is then taken from characters 396–399 (word 99) instead of 400–403, and
                ' every later word moves back by one as well.
                If ExportVer = 0 Or ExportVer >= 3 Then
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_99_SEAT_SPEED_CONTROL_POINT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_99_SEAT_SPEED_CONTROL_POINT)
                End If
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_100_SEAT_TRQ_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_100_SEAT_TRQ_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_101_ANG_START_TRQ_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_101_ANG_START_TRQ_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_102_ANG_START_TRQ_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_102_ANG_START_TRQ_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_103_IDOLE_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_103_IDOLE_TIME)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_104_SELF_TAP_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_104_SELF_TAP_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_105_SELF_TAP_INTERVAL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_105_SELF_TAP_INTERVAL)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_106_SELF_TAP_NUM = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_106_SELF_TAP_NUM)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_107_SELF_TAP_MIN = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_107_SELF_TAP_MIN)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_108_SELF_TAP_MAX = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_108_SELF_TAP_MAX)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_109_COMPENSATE_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_109_COMPENSATE_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_110_COMPENSATE_POINT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_110_COMPENSATE_POINT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_111_R_ANG_PULSE_START_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_111_R_ANG_PULSE_START_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_112_R_ANG_ANGLE_START_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_112_R_ANG_ANGLE_START_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_113_R_ANG_FINAL_MIN_TRQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_113_R_ANG_FINAL_MIN_TRQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_114_R_ANG_FINAL_MAX_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_114_R_ANG_FINAL_MAX_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_115_R_ANG_PEAK_MIN_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_115_R_ANG_PEAK_MIN_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_116_R_ANG_PEAK_MAX_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_116_R_ANG_PEAK_MAX_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_117_R_ANG_FINAL_MIN_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_117_R_ANG_FINAL_MIN_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_118_R_ANG_TARGET_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_118_R_ANG_TARGET_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_119_R_ANG_FINAL_MAX_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_119_R_ANG_FINAL_MAX_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_120_R_ANG_SPEED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_120_R_ANG_SPEED)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_121_R_ANG_SLOPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_121_R_ANG_SLOPE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_122_F_MON_SEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_122_F_MON_SEL)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_123_F_MON_START_MIN_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_123_F_MON_START_MIN_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_124_F_MON_START_MAX_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_124_F_MON_START_MAX_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_125_F_MON_END_MIN_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_125_F_MON_END_MIN_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_126_F_MON_END_MAX_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_126_F_MON_END_MAX_TORQUE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_127_F_MON_START_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_127_F_MON_START_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_128_F_MON_END_ANGLE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_128_F_MON_END_ANGLE)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_129_STAT_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_129_STAT_SELECT)
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_130_STAT_SUBGROUP_SIZE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_130_STAT_SUBGROUP_SIZE)
                ' The seat speed control slope and the four easy-pulse words appear only from
                ' Type3 on. Together with the control point above, a Type2 channel line is six
                ' words shorter before the Type4 and full-layout extras.
                If ExportVer = 0 Or ExportVer >= 3 Then
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_131_SEAT_SPEED_CONTROL_SLOPE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_131_SEAT_SPEED_CONTROL_SLOPE)
                End If
                If ExportVer = 0 Or ExportVer >= 3 Then
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_MODE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_MODE)
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_SOCKET_LENGTH = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_SOCKET_LENGTH)
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_JOINT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_JOINT)
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_OUTPUT_ADJUST = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_OUTPUT_ADJUST)
                End If
                ' The end pulse level is present from Type4 on, and only after the easy-pulse
                ' words.
                If ExportVer = 0 Or ExportVer >= 4 Then
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_132_END_PULSE_LEVEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_132_END_PULSE_LEVEL)
                End If
                ' Given the possible ExportVer values, these two words and the four that follow
                ' are read only from full-layout files, so any export layout leaves them at Init's
                ' values.
                If ExportVer = 0 Or ExportVer >= 5 Then
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_133_UNDER_TARGET_TORQUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_133_UNDER_TARGET_TORQUE)
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_134_RELEASE_START_TRIGGER = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_134_RELEASE_START_TRIGGER)
                End If
                If ExportVer = 0 Then
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_2_TARGET_TR = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_2_TARGET_TR)
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_3_TARGET_TR2 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_3_TARGET_TR2)
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_4_TARGET_TR_FILTER_ANG = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_4_TARGET_TR_FILTER_ANG)
                End If
                If ExportVer = 0 Then
                    Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_138_LOGGER_PROHIBIT_DATA_OUT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_138_LOGGER_PROHIBIT_DATA_OUT)
                End If
            Next
            ' The multi-channel keys are "SEG#CH_NUMn", named by channel number rather than by a
            ' stepped address, so LEN is read here but the key does not depend on it.
            HeaderStr = ReadIniString("MULTICH", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            LenStr = ReadIniString("MULTICH", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            For kLoop = 0 To 98
                DecStr = "CH_NUM" & (kLoop + 1).ToString
                ' If MULTICHn holds CH_NUMn, that value replaces the channel number just read from
                ' PROGRAMn. When it is absent, the earlier number stays.
                Pro.Spindle(iLoop).ProgPara.CH(kLoop).No = ReadIniValue("MULTICH" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).ProgPara.CH(kLoop).No, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                ' The packed multi-channel line is keyed by the CH_NUMn name built just above, not
                ' by the channel number value that was read.
                rdWkStr = ReadIniString("MULTICH" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                ' The first word is stored inverted: a file value of 0 gives iChannel 1 and 1
                ' gives 0. The fallback is inverted too, so a missing field yields 1 − (1 −
                ' iChannel), which leaves the current value unchanged.
                Pro.Spindle(iLoop).MuChPara(kLoop).iChannel = 1 - TakeHex(rdWkStr, posWkStr, 4, 1 - Pro.Spindle(iLoop).MuChPara(kLoop).iChannel)
                ' One multi-channel line holds 33 words: the flag, 8 stage channels, 5 batch, lock
                ' and stop words, 9 results, 8 stage torques, then data output and logger
                ' prohibit.
                For jLoop = 0 To 7
                    Pro.Spindle(iLoop).MuChPara(kLoop).iStageCh(jLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iStageCh(jLoop))
                Next
                Pro.Spindle(iLoop).MuChPara(kLoop).iBatCount = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iBatCount)
                Pro.Spindle(iLoop).MuChPara(kLoop).iBatCountMethod = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iBatCountMethod)
                Pro.Spindle(iLoop).MuChPara(kLoop).iBatSize = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iBatSize)
                Pro.Spindle(iLoop).MuChPara(kLoop).iToolLock = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iToolLock)
                Pro.Spindle(iLoop).MuChPara(kLoop).iStageStop = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iStageStop)
                For jLoop = 0 To 8
                    Pro.Spindle(iLoop).MuChPara(kLoop).iResult(jLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iResult(jLoop))
                Next
                For jLoop = 0 To 7
                    Pro.Spindle(iLoop).MuChPara(kLoop).iStageTrq(jLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iStageTrq(jLoop))
                Next
                Pro.Spindle(iLoop).MuChPara(kLoop).iDataOut = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iDataOut)
                Pro.Spindle(iLoop).MuChPara(kLoop).iLoggerProhibitDataOut = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).MuChPara(kLoop).iLoggerProhibitDataOut)
            Next
        Next
        ' The bitmaps, jobs, names and ID areas below are project-wide and are stored on spindle 0
        ' only. iLoop is pinned to 0 before each of them for that reason.
        iLoop = 0
        HeaderStr = ReadIniString("CHANNELBITMAP", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("CHANNELBITMAP", "CHANNEL_BITMAP", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ' ReadBitmap receives ChUse by value, but an array is a reference type, so the 0/1 entries
        ' are written straight into spindle 0's ChUse.
        ReadBitmap(ReadIniString("CHANNELBITMAP", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY), Pro.Spindle(iLoop).ChUse)
        iLoop = 0
        HeaderStr = ReadIniString("JOBBITMAP", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("JOBBITMAP", "JOB_BITMAP", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ReadBitmap(ReadIniString("JOBBITMAP", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY), Pro.Spindle(iLoop).JobUse)
        iLoop = 0
        HeaderStr = ReadIniString("JOB", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        LenStr = ReadIniString("JOB", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ' 99 jobs. The JOB section carries no spindle suffix. Each job has a JOB_NOn key and two
        ' packed keys: one for its header words and one for its steps.
        For kLoop = 0 To 98
            DecStr = "JOB_NO" & (kLoop + 1).ToString
            Pro.Spindle(iLoop).JobPara.Job(kLoop).No = ReadIniValue("JOB", DecStr, Pro.Spindle(iLoop).JobPara.Job(kLoop).No, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            DecStr = ReadIniString("JOB", "JOB01_START_WAIT_TIME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            TmpLong = Convert.ToInt32(DecStr, 16)
            TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
            DecStr = TmpLong.ToString("X4")
            ' The job header is eight words, from the start wait time to the tool locked flag, in
            ' the order of the assignments below.
            rdWkStr = ReadIniString("JOB", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_START_WAIT_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_START_WAIT_TIME)
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_JOB_END_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_JOB_END_TIME)
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_COUNT_METHOD = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_COUNT_METHOD)
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_LINE_CONTROL_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_LINE_CONTROL_SELECT)
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_REPEAT_JOB = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_REPEAT_JOB)
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_TOOL_LOOSING = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_TOOL_LOOSING)
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_STEP_CONTINUE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_STEP_CONTINUE)
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_TOOL_LOCKED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_TOOL_LOCKED)
            ' The step block is found from its own base address plus the same per-job LEN step as
            ' the header block.
            DecStr = ReadIniString("JOB", "JOB01_STEP01_CH_BATCH_SIZE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            TmpLong = Convert.ToInt32(DecStr, 16)
            TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
            DecStr = TmpLong.ToString("X4")
            ' The step key holds 30 steps, each made of two 2-digit hex fields (channel, then
            ' batch size), 120 characters in all. "0305" gives channel 3 with a batch of 5.
            rdWkStr = ReadIniString("JOB", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            For jLoop = 0 To 29
                Pro.Spindle(iLoop).JobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_CH = TakeHex(rdWkStr, posWkStr, 2, Pro.Spindle(iLoop).JobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_CH)
                Pro.Spindle(iLoop).JobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_BATCH_SIZE = TakeHex(rdWkStr, posWkStr, 2, Pro.Spindle(iLoop).JobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_BATCH_SIZE)
            Next
        Next
        iLoop = 0
        ' In the name blocks DecStr holds the LEN step and WkStr the address, the reverse of the
        ' blocks above.
        HeaderStr = ReadIniString("CHANNELNAME", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("CHANNELNAME", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        For kLoop = 0 To 98
            WkStr = ReadIniString("CHANNELNAME", "CH01_CHANNEL_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            TmpLong = Convert.ToInt32(WkStr, 16)
            TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
            WkStr = TmpLong.ToString("X4")
            ' Channel names are stored only on spindle 0's channels, so a multi-spindle project
            ' reads one set of names.
            Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_CHANNEL_NAME = ReadIniValue("CHANNELNAME", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_CHANNEL_NAME, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        Next
        iLoop = 0
        HeaderStr = ReadIniString("JOBNAME", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("JOBNAME", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        For kLoop = 0 To 98
            WkStr = ReadIniString("JOBNAME", "JOB01_JOB_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            TmpLong = Convert.ToInt32(WkStr, 16)
            TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
            WkStr = TmpLong.ToString("X4")
            Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_JOB_NAME = ReadIniValue("JOBNAME", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_JOB_NAME, Pro.iniFile.FILE_FILEDIRECTORY, "s")
        Next
        iLoop = 0
        ' ID areas use LEN as the distance from one entry's addresses to the next, both for the ID
        ' text and for the packed job, channel and multi-channel words.
        HeaderStr = ReadIniString("AREAID", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        LenStr = ReadIniString("AREAID", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ' The first area has 100 entries, indices 0 to 99. The ID text is read in "q" mode, so a
        ' value written as "ABC" in quotes arrives as ABC.
        For kLoop = 0 To 99
            DecStr = ReadIniString("AREAID", "ID_AREA1_ID", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            TmpLong = Convert.ToInt32(DecStr, 16)
            TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
            DecStr = TmpLong.ToString("X4")
            ' ReadIniValue drops the surrounding quotes only when the value both starts and ends
            ' with one; any other text is kept as written.
            Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_ID = ReadIniValue("AREAID", HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_ID, Pro.iniFile.FILE_FILEDIRECTORY, "q")
            DecStr = ReadIniString("AREAID", "ID_AREA1_JOB", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            TmpLong = Convert.ToInt32(DecStr, 16)
            TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
            DecStr = TmpLong.ToString("X4")
            rdWkStr = ReadIniString("AREAID", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_JOB = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_JOB)
            Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_CHANNEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_CHANNEL)
            Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_MULTI_CHANNEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_MULTI_CHANNEL)
        Next
        ' gakannkaisuu starts at 0 and is handed to CheckID500 with the project read so far and
        ' iLoop 0. The value it holds after the call marks the end of the second-area range.
        gakannkaisuu = 0
        bolID500 = ModelProcess_IDAreaAssign.CheckID500(Pro, iLoop, gakannkaisuu)
        If bolID500 Then
            ' Entries from 100 up come from the second area, counted from that area's own base.
            ' With gakannkaisuu 500, entries 100 to 499 are read, and entry 100 sits at the
            ' ID_AREA2 base itself. With 100 or less, the loop does not run.
            For kLoop = 100 To gakannkaisuu - 1
                DecStr = ReadIniString("AREAID", "ID_AREA2_ID", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(DecStr, 16)
                TmpLong = TmpLong + (kLoop - 100) * Convert.ToInt32(LenStr, 16)
                DecStr = TmpLong.ToString("X4")
                Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_ID = ReadIniValue("AREAID", HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_ID, Pro.iniFile.FILE_FILEDIRECTORY, "q")
                DecStr = ReadIniString("AREAID", "ID_AREA2_JOB", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(DecStr, 16)
                TmpLong = TmpLong + (kLoop - 100) * Convert.ToInt32(LenStr, 16)
                DecStr = TmpLong.ToString("X4")
                rdWkStr = ReadIniString("AREAID", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_JOB = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_JOB)
                Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_CHANNEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_CHANNEL)
                Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_MULTI_CHANNEL = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_MULTI_CHANNEL)
            Next
        End If
        ' The I/O allocation blocks are per spindle. Spindle 0's keys are "SEG#address", and later
        ' spindles add a two-digit 1-based prefix, so the spindle at index 2 uses
        ' "03#SEG#address".
        For iLoop = 0 To Pro.SpindleCnt - 1
            HeaderStr = ReadIniString("IOALLOCCNTIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("IOALLOCCNTIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            WkStr = ReadIniString("IOALLOCCNTIN", "IO_ALLOCATION_CNTIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            ' Each block is one packed key of 4-digit words read into a fixed-size array; the loop
            ' bounds below must match the number of words written.
            rdDecStr = ReadIniString("IOALLOCCNTIN", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
            ' Controller inputs and outputs, and remote inputs and outputs, have 16 words each.
            ' Extension inputs have 4 and relay outputs 2.
            For kLoop = 0 To 15
                Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_CNTIN01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_CNTIN01(kLoop))
            Next
            HeaderStr = ReadIniString("IOALLOCCNTOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("IOALLOCCNTOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            WkStr = ReadIniString("IOALLOCCNTOUT", "IO_ALLOCATION_CNTOUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            rdDecStr = ReadIniString("IOALLOCCNTOUT", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
            For kLoop = 0 To 15
                Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_CNTOUT01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_CNTOUT01(kLoop))
            Next
            HeaderStr = ReadIniString("IOALLOCEXIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("IOALLOCEXIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            WkStr = ReadIniString("IOALLOCEXIN", "IO_ALLOCATION_EXIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            rdDecStr = ReadIniString("IOALLOCEXIN", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
            For kLoop = 0 To 3
                Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_EXIN01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_EXIN01(kLoop))
            Next
            HeaderStr = ReadIniString("IOALLOCEXOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("IOALLOCEXOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            WkStr = ReadIniString("IOALLOCEXOUT", "IO_ALLOCATION_RY01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            rdDecStr = ReadIniString("IOALLOCEXOUT", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
            For kLoop = 0 To 1
                Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RY01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RY01(kLoop))
            Next
            HeaderStr = ReadIniString("IOALLOCRMIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("IOALLOCRMIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            WkStr = ReadIniString("IOALLOCRMIN", "IO_ALLOCATION_RMIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            rdDecStr = ReadIniString("IOALLOCRMIN", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
            For kLoop = 0 To 15
                Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RMIN01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RMIN01(kLoop))
            Next
            HeaderStr = ReadIniString("IOALLOCRMOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("IOALLOCRMOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            WkStr = ReadIniString("IOALLOCRMOUT", "IO_ALLOCATION_RMOUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            rdDecStr = ReadIniString("IOALLOCRMOUT", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
            For kLoop = 0 To 15
                Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RMOUT01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RMOUT01(kLoop))
            Next
            ' The TCU allocations exist only from Type4 on. They are six inputs, six outputs, 24
            ' extension inputs, 24 extension outputs, 3 switches and 3 LEDs, with the same spindle
            ' prefix rule as above.
            If ExportVer = 0 Or ExportVer >= 4 Then
                HeaderStr = ReadIniString("TCUIOALLOCCNTIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("TCUIOALLOCCNTIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                WkStr = ReadIniString("TCuIOALLOCCNTIN", "IO_ALLOCATION_TCU_IN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                rdDecStr = ReadIniString("TCUIOALLOCCNTIN", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
                For kLoop = 0 To 5
                    Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_IN01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_IN01(kLoop))
                Next
                HeaderStr = ReadIniString("TCUIOALLOCCNTOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("TCUIOALLOCCNTOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                WkStr = ReadIniString("TCUIOALLOCCNTOUT", "IO_ALLOCATION_TCU_OUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                rdDecStr = ReadIniString("TCUIOALLOCCNTOUT", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
                For kLoop = 0 To 5
                    Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_OUT01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_OUT01(kLoop))
                Next
                HeaderStr = ReadIniString("TCUIOALLOCEXIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("TCUIOALLOCEXIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                WkStr = ReadIniString("TCUIOALLOCEXIN", "IO_ALLOCATION_TCU_EXIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                rdDecStr = ReadIniString("TCUIOALLOCEXIN", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
                For kLoop = 0 To 23
                    Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_EXIN01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_EXIN01(kLoop))
                Next
                HeaderStr = ReadIniString("TCUIOALLOCEXOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("TCUIOALLOCEXOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                WkStr = ReadIniString("TCUIOALLOCEXOUT", "IO_ALLOCATION_TCU_EXOUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                rdDecStr = ReadIniString("TCUIOALLOCEXOUT", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
                For kLoop = 0 To 23
                    Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_EXOUT01(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_EXOUT01(kLoop))
                Next
                HeaderStr = ReadIniString("TCUIOALLOCSW", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("TCUIOALLOCSW", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                WkStr = ReadIniString("TCUIOALLOCSW", "IO_ALLOCATION_TCU_SW1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                rdDecStr = ReadIniString("TCUIOALLOCSW", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
                For kLoop = 0 To 2
                    Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_SW1(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_SW1(kLoop))
                Next
                HeaderStr = ReadIniString("TCUIOALLOCLED", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("TCUIOALLOCLED", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                WkStr = ReadIniString("TCUIOALLOCLED", "IO_ALLOCATION_TCU_LED1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                rdDecStr = ReadIniString("TCUIOALLOCLED", If(iLoop = 0, HeaderStr & "#" & WkStr, (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr), "", Pro.iniFile.FILE_FILEDIRECTORY) : posDecStr = 0
                For kLoop = 0 To 2
                    Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_LED1(kLoop) = TakeHex(rdDecStr, posDecStr, 4, Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_LED1(kLoop))
                Next
            End If
        Next
        ' The result layouts follow the controller type and version just read, as projectNew makes them
        For iLoop = 0 To Pro.SpindleCnt - 1
            ' The result layouts are built for every spindle before the assignment values are
            ' read, so the DATAASSIGN and INDEXASSIGN values below land on top of the layout Init
            ' builds instead of being replaced by it. The second argument pairs ResultAssign with
            ' 0, ResultAssign2 with 1, ResultAssign3 with 2 and ResultAssign4 with 3.
            Pro.Spindle(iLoop).ResultAssign.Init(Pro, 0, Pro.ControllerType, enSelectResultAssign.None)
            Pro.Spindle(iLoop).ResultAssign4.Init(Pro, 3, Pro.ControllerType, enSelectResultAssign.None)
            Pro.Spindle(iLoop).ResultAssign2.Init(Pro, 1, Pro.ControllerType, enSelectResultAssign.None)
            Pro.Spindle(iLoop).ResultAssign3.Init(Pro, 2, Pro.ControllerType, enSelectResultAssign.None)
        Next iLoop
        Dim BlkCnt As Integer
        Dim BlkCntNum As Integer
        Dim BufLen As Integer
        Dim BufLenNum As Integer
        ' The data list and the index list each hold RESULTASSIGNCNTMAX words, and each is read in
        ' full from one key.
        BlkCnt = Pro.RESULTASSIGNCNTMAX
        BlkCntNum = Pro.RESULTASSIGNCNTMAX
        BufLen = BlkCnt
        BufLenNum = BlkCntNum
        ' Rounds a length up to the next multiple of 16. A length of 100 becomes 100 + 16 − 4 =
        ' 112, and 96 stays 96.
        If BufLen Mod 16 <> 0 Then BufLen = BufLen + 16 - BufLen Mod 16
        If BufLenNum Mod 16 <> 0 Then BufLenNum = BufLenNum + 16 - BufLenNum Mod 16
        iLoop = 0
        HeaderStr = ReadIniString("BLOCK0RESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("BLOCK0RESULTALLOCATION", "BLOCK0_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ' result allocation bit map: derived from DATAASSIGN, read below
        iLoop = 0
        DecStr = "DATAASSIGN"
        rdWkStr = ReadIniString("RESULTASSIGN", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        ' Result assignments are read for spindle 0 only. DATAASSIGN holds BlkCnt words of four
        ' digits, so a count of 100 needs 400 characters. Words past the value's end keep what
        ' Init set.
        For kLoop = 0 To BlkCnt - 1
            Pro.Spindle(iLoop).ResultAssign.DataA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign.DataA(kLoop))
        Next
        iLoop = 0
        DecStr = "INDEXASSIGN"
        rdWkStr = ReadIniString("RESULTASSIGN", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        ' INDEXASSIGN is read the same way into IndexA, with its own cursor reset, since it is a
        ' separate key in the same section.
        For kLoop = 0 To BlkCntNum - 1
            Pro.Spindle(iLoop).ResultAssign.IndexA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign.IndexA(kLoop))
        Next
        iLoop = 0
        HeaderStr = ReadIniString("BLOCK5FASRESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("BLOCK5FASRESULTALLOCATION", "BLOCK5FAS_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ' result allocation bit map: derived from DATAASSIGN, read below
        iLoop = 0
        DecStr = "DATAASSIGN"
        ' The sections map by number: RESULTASSIGN2 fills ResultAssign2, and likewise 3 and 4.
        ' Each has the same DATAASSIGN and INDEXASSIGN pair as the first.
        rdWkStr = ReadIniString("RESULTASSIGN2", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        For kLoop = 0 To BlkCnt - 1
            Pro.Spindle(iLoop).ResultAssign2.DataA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign2.DataA(kLoop))
        Next
        iLoop = 0
        DecStr = "INDEXASSIGN"
        rdWkStr = ReadIniString("RESULTASSIGN2", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        For kLoop = 0 To BlkCntNum - 1
            Pro.Spindle(iLoop).ResultAssign2.IndexA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign2.IndexA(kLoop))
        Next
        iLoop = 0
        HeaderStr = ReadIniString("BLOCK5TRQRESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("BLOCK5TRQRESULTALLOCATION", "BLOCK5TRQ_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ' result allocation bit map: derived from DATAASSIGN, read below
        iLoop = 0
        DecStr = "DATAASSIGN"
        rdWkStr = ReadIniString("RESULTASSIGN3", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        For kLoop = 0 To BlkCnt - 1
            Pro.Spindle(iLoop).ResultAssign3.DataA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign3.DataA(kLoop))
        Next
        iLoop = 0
        DecStr = "INDEXASSIGN"
        rdWkStr = ReadIniString("RESULTASSIGN3", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        For kLoop = 0 To BlkCntNum - 1
            Pro.Spindle(iLoop).ResultAssign3.IndexA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign3.IndexA(kLoop))
        Next
        iLoop = 0
        HeaderStr = ReadIniString("BLOCK5TRQHISTRESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        DecStr = ReadIniString("BLOCK5TRQHISTRESULTALLOCATION", "BLOCK5TRQHIST_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
        ' result allocation bit map: derived from DATAASSIGN, read below
        iLoop = 0
        DecStr = "DATAASSIGN"
        rdWkStr = ReadIniString("RESULTASSIGN4", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        For kLoop = 0 To BlkCnt - 1
            Pro.Spindle(iLoop).ResultAssign4.DataA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign4.DataA(kLoop))
        Next
        iLoop = 0
        DecStr = "INDEXASSIGN"
        rdWkStr = ReadIniString("RESULTASSIGN4", DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
        For kLoop = 0 To BlkCntNum - 1
            Pro.Spindle(iLoop).ResultAssign4.IndexA(kLoop) = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).ResultAssign4.IndexA(kLoop))
        Next
        ' The fieldbus bitmaps are per spindle. Spindle 0 uses the key DATAASSIGN and the others
        ' "02#DATAASSIGN", "03#DATAASSIGN" and so on.
        For iLoop = 0 To Pro.SpindleCnt - 1
            If iLoop = 0 Then
                DecStr = "DATAASSIGN"
            Else
                DecStr = (iLoop + 1).ToString("00") & "#" & "DATAASSIGN"
            End If
            ' Each list holds 1008 words of eight hex digits, 8064 characters, which is why it is
            ' read through the larger buffer of ReadLongIniString.
            rdWkStr = ReadLongIniString("FIELDBUSINPUTBITMAPLIST", DecStr, Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            For kLoop = 0 To 1007
                ' An 8-digit field can reach FFFFFFFF, which is 4294967295. It parses as a
                ' positive Long, and ValueOfType masks it to 32 bits when the element is UInteger.
                Pro.Spindle(iLoop).FieldbusIOAssign.FIELDBUS_INPUT_BITMAP(kLoop) = TakeHex(rdWkStr, posWkStr, 8, Pro.Spindle(iLoop).FieldbusIOAssign.FIELDBUS_INPUT_BITMAP(kLoop))
            Next
            If iLoop = 0 Then
                DecStr = "DATAASSIGN"
            Else
                DecStr = (iLoop + 1).ToString("00") & "#" & "DATAASSIGN"
            End If
            rdWkStr = ReadLongIniString("FIELDBUSOUTPUTBITMAPLIST", DecStr, Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            For kLoop = 0 To 1007
                Pro.Spindle(iLoop).FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP(kLoop) = TakeHex(rdWkStr, posWkStr, 8, Pro.Spindle(iLoop).FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP(kLoop))
            Next
        Next
        For iLoop = 0 To Pro.SpindleCnt - 1
            ' The PLC data is read per spindle, with the same two-digit prefix rule for spindles
            ' after the first.
            ReadPlcData(Pro.Spindle(iLoop).PlcData, iLoop, ExportVer, Pro.iniFile.FILE_FILEDIRECTORY)
        Next
        ' The trace job data exists only from Type4 on and is stored on spindle 0.
        If ExportVer = 0 Or ExportVer >= 4 Then
            iLoop = 0
            HeaderStr = ReadIniString("TRACEJOBBITMAP", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("TRACEJOBBITMAP", "TRACEJOB_BITMAP", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            ' TRACEJOB_BITMAP fills TraceJobUse the same way the channel and job bitmaps are
            ' filled.
            ReadBitmap(ReadIniString("TRACEJOBBITMAP", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY), Pro.Spindle(iLoop).TraceJobUse)
            iLoop = 0
            HeaderStr = ReadIniString("TRACEJOB", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            LenStr = ReadIniString("TRACEJOB", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            ' 99 trace jobs. Each has a TRACEJOB_NOn key, a packed header of ten words and a
            ' packed step key.
            For kLoop = 0 To 98
                DecStr = "TRACEJOB_NO" & (kLoop + 1).ToString
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).No = ReadIniValue("TRACEJOB", DecStr, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).No, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                DecStr = ReadIniString("TRACEJOB", "TRACEJOB01_SEAQUENCE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(DecStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                DecStr = TmpLong.ToString("X4")
                rdWkStr = ReadIniString("TRACEJOB", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_SEAQUENCE = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_SEAQUENCE)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_START_WAIT_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_START_WAIT_TIME)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_JOB_END_TIME = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_JOB_END_TIME)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_COUNT_METHOD = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_COUNT_METHOD)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_LINE_CONTROL_SELECT = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_LINE_CONTROL_SELECT)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_REPEAT_JOB = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_REPEAT_JOB)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_TOOL_LOOSING = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_TOOL_LOOSING)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_TOOL_LOCKED = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_TOOL_LOCKED)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_END_POSITION = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_END_POSITION)
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_POSITION_MONITOR = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_POSITION_MONITOR)
                DecStr = ReadIniString("TRACEJOB", "TRACEJOB01_STEP01_CH_NO", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(DecStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                DecStr = TmpLong.ToString("X4")
                rdWkStr = ReadIniString("TRACEJOB", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                ' The step key holds 63 steps of three 4-digit words (channel and two tolerances),
                ' 756 characters in all.
                For jLoop = 0 To 62
                    Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_CH = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_CH)
                    Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_TOLERANCE1 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_TOLERANCE1)
                    Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_TOLERANCE2 = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_TOLERANCE2)
                Next
            Next
            iLoop = 0
            HeaderStr = ReadIniString("TRACEJOBNAME", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("TRACEJOBNAME", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            For kLoop = 0 To 98
                WkStr = ReadIniString("TRACEJOBNAME", "TRACEJOB01_JOB_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(WkStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
                WkStr = TmpLong.ToString("X4")
                Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_JOB_NAME = ReadIniValue("TRACEJOBNAME", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_JOB_NAME, Pro.iniFile.FILE_FILEDIRECTORY, "s")
            Next
            iLoop = 0
            ' The coordinates use their own block, stepped by the TRACEJOBCOORDINATE LEN, with X,
            ' Y and Z for each of the 63 steps.
            HeaderStr = ReadIniString("TRACEJOBCOORDINATE", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            LenStr = ReadIniString("TRACEJOBCOORDINATE", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            For kLoop = 0 To 98
                DecStr = ReadIniString("TRACEJOBCOORDINATE", "JOB01_STEP01_COORDINATE_X", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(DecStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                DecStr = TmpLong.ToString("X4")
                rdWkStr = ReadIniString("TRACEJOBCOORDINATE", HeaderStr & "#" & DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                For jLoop = 0 To 62
                    Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_XPOS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_XPOS)
                    Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_YPOS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_YPOS)
                    Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_ZPOS = TakeHex(rdWkStr, posWkStr, 4, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_ZPOS)
                Next
            Next
        End If
        If ExportVer = 0 Or ExportVer >= 4 Then
            iLoop = 0
            ' PANELNUM is always 3
            rdWkStr = ReadIniString("TRACEFASTENMONITOR", "FASTENSTATUSCOLOR", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            ' Status colours and flash settings are comma-separated decimal lists of 27 entries,
            ' read in order by TakeCsv.
            For kLoop = 0 To 26
                Pro.Spindle(iLoop).TraceFastenMonitorData.StatusColor(kLoop).Color = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.StatusColor(kLoop).Color)
            Next
            ' Each list is a separate key, so the cursor is reset. Entries past the end of the
            ' list keep their current values, or become "" for String fields.
            rdWkStr = ReadIniString("TRACEFASTENMONITOR", "FASTENSTATUSFLASH", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            For kLoop = 0 To 26
                Pro.Spindle(iLoop).TraceFastenMonitorData.StatusColor(kLoop).Flash = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.StatusColor(kLoop).Flash)
            Next
            rdWkStr = ReadIniString("TRACEFASTENMONITOR", "EORDATA", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
            ' The number of EOR entries comes from the array as Init sized it, not from the file,
            ' so extra values in the file are ignored.
            For kLoop = 0 To Pro.Spindle(iLoop).TraceFastenMonitorData.EorDispData.Length - 1
                Pro.Spindle(iLoop).TraceFastenMonitorData.EorDispData(kLoop) = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.EorDispData(kLoop))
            Next
            ' Three panels, read from TRACEFASTENMONITOR_PANEL1 to TRACEFASTENMONITOR_PANEL3. Each
            ' has a display flag, a name, an image path, positions and sizes as "x,y" pairs, and a
            ' range of job numbers.
            For kLoop = 0 To 2
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).Disp = ReadIniValue("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "DISP", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).Disp, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PanelName = ReadIniValue("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "PANELNAME", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PanelName, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePath = ReadIniValue("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "IMAGEPATH", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePath, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                ' IMAGEPOS is an "x,y" pair. "120,45" gives X 120 and Y 45, and one missing half
                ' keeps its current value.
                rdWkStr = ReadIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "IMAGEPOS", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePos.X = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePos.X)
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePos.Y = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePos.Y)
                rdWkStr = ReadIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "IMAGESIZE", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImageSize.Width = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImageSize.Width)
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImageSize.Height = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImageSize.Height)
                rdWkStr = ReadIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "JOBJUDGEPOS", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).JobJudgePos.X = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).JobJudgePos.X)
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).JobJudgePos.Y = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).JobJudgePos.Y)
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).AssignStartJobNo = ReadIniValue("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "ASSIGNSTARTJOBNO", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).AssignStartJobNo, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).AssignEndJobNo = ReadIniValue("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "ASSIGNENDJOBNO", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).AssignEndJobNo, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                ' Per-position sections combine the panel and the 1-based position. The panel at
                ' index 1 and the position at index 4 give TRACEFASTENMONITOR_PANEL2_POSASSIGN5.
                HeaderStr = "TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString & "_POSASSIGN"
                For jLoop = 0 To 98
                    ' Only positions assigned a job and step were written, each in its own section
                    If ReadIniString(HeaderStr & (jLoop + 1).ToString, "ASSIGNJOBNO", "", Pro.iniFile.FILE_FILEDIRECTORY) <> "" Then
                        ' A position whose ASSIGNJOBNO is absent or empty is skipped entirely, so
                        ' its layout assignment, both points and its job and step numbers keep
                        ' Init's values.
                        Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).LayoutAssign = ReadIniValue(HeaderStr & (jLoop + 1).ToString, "ASSIGN", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).LayoutAssign, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                        rdWkStr = ReadIniString(HeaderStr & (jLoop + 1).ToString, "POINTPOS", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                        Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).PointLayoutPos.X = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).PointLayoutPos.X)
                        Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).PointLayoutPos.Y = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).PointLayoutPos.Y)
                        rdWkStr = ReadIniString(HeaderStr & (jLoop + 1).ToString, "EORPOS", "", Pro.iniFile.FILE_FILEDIRECTORY) : posWkStr = 0
                        Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).EorLayoutPos.X = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).EorLayoutPos.X)
                        Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).EorLayoutPos.Y = TakeCsv(rdWkStr, posWkStr, Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).EorLayoutPos.Y)
                        Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).JobNo = ReadIniValue(HeaderStr & (jLoop + 1).ToString, "ASSIGNJOBNO", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).JobNo, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                        Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).StepNo = ReadIniValue(HeaderStr & (jLoop + 1).ToString, "ASSIGNSTEPNO", Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).StepNo, Pro.iniFile.FILE_FILEDIRECTORY, "s")
                    End If
                Next
            Next
        End If
        ' The PFCS and ToolsNet settings are read only when ControllerType is 1 or above, and are
        ' stored on spindle 0. DecStr is reused here to hold the file path.
        If Pro.ControllerType >= 1 Then
            HeaderStr = "PFCS_SETTINGS"
            DecStr = Pro.iniFile.FILE_FILEDIRECTORY
            With Pro.Spindle(0).PFCSSetupData
                .PFCS_SELECT = ReadIniValue(HeaderStr, "PFCS_SELECT", .PFCS_SELECT, DecStr, "s")
                .EH2_PORT_NUMBER = ReadIniValue(HeaderStr, "EH2_PORT_NUMBER", .EH2_PORT_NUMBER, DecStr, "s")
                .MACHINE_ID_SELECT = ReadIniValue(HeaderStr, "MACHINE_ID_SELECT", .MACHINE_ID_SELECT, DecStr, "s")
                .DESTINATION_IP_ADDRESS1 = ReadIniValue(HeaderStr, "DESTINATION_IP_ADDRESS1", .DESTINATION_IP_ADDRESS1, DecStr, "s")
                .DESTINATION_IP_ADDRESS2 = ReadIniValue(HeaderStr, "DESTINATION_IP_ADDRESS2", .DESTINATION_IP_ADDRESS2, DecStr, "s")
                .DESTINATION_IP_ADDRESS3 = ReadIniValue(HeaderStr, "DESTINATION_IP_ADDRESS3", .DESTINATION_IP_ADDRESS3, DecStr, "s")
                .DESTINATION_IP_ADDRESS4 = ReadIniValue(HeaderStr, "DESTINATION_IP_ADDRESS4", .DESTINATION_IP_ADDRESS4, DecStr, "s")
                .DESTINATION_PORT_NUMBER = ReadIniValue(HeaderStr, "DESTINATION_PORT_NUMBER", .DESTINATION_PORT_NUMBER, DecStr, "s")
                .TIMEOUT_WAITING_FOR_ACK = ReadIniValue(HeaderStr, "TIMEOUT_WAITING_FOR_ACK", .TIMEOUT_WAITING_FOR_ACK, DecStr, "s")
                .TIMEOUT_RECEIVED_ACK_FROM_PFCS = ReadIniValue(HeaderStr, "TIMEOUT_RECEIVED_ACK_FROM_PFCS", .TIMEOUT_RECEIVED_ACK_FROM_PFCS, DecStr, "s")
                .TIMEOUT_TIME_TO_CONNECT = ReadIniValue(HeaderStr, "TIMEOUT_TIME_TO_CONNECT", .TIMEOUT_TIME_TO_CONNECT, DecStr, "s")
                .RETRY_RECEIVED_NAK = ReadIniValue(HeaderStr, "RETRY_RECEIVED_NAK", .RETRY_RECEIVED_NAK, DecStr, "s")
                .RETRY_TIME_OUT = ReadIniValue(HeaderStr, "RETRY_TIME_OUT", .RETRY_TIME_OUT, DecStr, "s")
                .AVI_BARCODE_SELECT = ReadIniValue(HeaderStr, "AVI_BARCODE_SELECT", .AVI_BARCODE_SELECT, DecStr, "s")
                .DEVICE_SELECT = ReadIniValue(HeaderStr, "DEVICE_SELECT", .DEVICE_SELECT, DecStr, "s")
                ' The key is spelled PFCS_MACHIN_ID in the file. "q" mode strips the quotes around
                ' the machine id.
                .PFCS_MACHINE_ID = ReadIniValue(HeaderStr, "PFCS_MACHIN_ID", .PFCS_MACHINE_ID, DecStr, "q")
            End With
            ' The ToolsNet settings use the same file path still held in DecStr and plain literal
            ' key names, like the PFCS block above.
            HeaderStr = "TOOLS_NET_SETTINGS"
            With Pro.Spindle(0).ToolsNetSetupData
                .ToolsNetSel = ReadIniValue(HeaderStr, "TOOLS_NET_SELECT", .ToolsNetSel, DecStr, "s")
                .ToolsNetIpAdd1 = ReadIniValue(HeaderStr, "TOOLS_NET_IP_ADDRESS1", .ToolsNetIpAdd1, DecStr, "s")
                .ToolsNetIpAdd2 = ReadIniValue(HeaderStr, "TOOLS_NET_IP_ADDRESS2", .ToolsNetIpAdd2, DecStr, "s")
                .ToolsNetIpAdd3 = ReadIniValue(HeaderStr, "TOOLS_NET_IP_ADDRESS3", .ToolsNetIpAdd3, DecStr, "s")
                .ToolsNetIpAdd4 = ReadIniValue(HeaderStr, "TOOLS_NET_IP_ADDRESS4", .ToolsNetIpAdd4, DecStr, "s")
                .PIMPortNumber = ReadIniValue(HeaderStr, "PIM_PORT_NUMBER", .PIMPortNumber, DecStr, "s")
                .EH2PortNumber = ReadIniValue(HeaderStr, "TOOLS_NET_EH2_PORT_NUMBER", .EH2PortNumber, DecStr, "s")
                .SystemType = ReadIniValue(HeaderStr, "SYSTEM_TYPE", .SystemType, DecStr, "s")
                .SystemNumber = ReadIniValue(HeaderStr, "SYSTEM_NUMBER", .SystemNumber, DecStr, "s")
                .StationNumber = ReadIniValue(HeaderStr, "STATION_NUMBER", .StationNumber, DecStr, "s")
                .PIMTimout = ReadIniValue(HeaderStr, "PIM_TIMEOUT", .PIMTimout, DecStr, "s")
                .PIMAckWaitTimout = ReadIniValue(HeaderStr, "PIM_ACK_WAIT_TIMEOUT", .PIMAckWaitTimout, DecStr, "s")
                .PIMRetryTimeout = ReadIniValue(HeaderStr, "PIM_RETRY_TIMEOUT", .PIMRetryTimeout, DecStr, "s")
                .PIMKeepAlive = ReadIniValue(HeaderStr, "TOOLS_NET_KEEP_ALIVE", .PIMKeepAlive, DecStr, "s")
            End With
        End If
        ' The socket tray data exists only from Type4 on and is stored on spindle 0.
        If ExportVer = 0 Or ExportVer >= 4 Then
            HeaderStr = "SOCKETTRAY_INFO"
            DecStr = Pro.iniFile.FILE_FILEDIRECTORY
            ' Twelve trays, each with a type, a serial and a software version under numbered keys
            ' such as SOCKETTRAY_TYPE1.
            For kLoop = 0 To 11
                Pro.Spindle(0).SocketTrayInfo.SocketTrayType(kLoop) = ReadIniValue(HeaderStr, "SOCKETTRAY_TYPE" & (kLoop + 1).ToString, Pro.Spindle(0).SocketTrayInfo.SocketTrayType(kLoop), Pro.iniFile.FILE_FILEDIRECTORY, "s")
                Pro.Spindle(0).SocketTrayInfo.SocketTraySerial(kLoop) = ReadIniValue(HeaderStr, "SOCKETTRAY_SERIAL" & (kLoop + 1).ToString, Pro.Spindle(0).SocketTrayInfo.SocketTraySerial(kLoop), Pro.iniFile.FILE_FILEDIRECTORY, "s")
                Pro.Spindle(0).SocketTrayInfo.SocketTraySVer(kLoop) = ReadIniValue(HeaderStr, "SOCKETTRAY_SOFT_VESION" & (kLoop + 1).ToString, Pro.Spindle(0).SocketTrayInfo.SocketTraySVer(kLoop), Pro.iniFile.FILE_FILEDIRECTORY, "s")
            Next
            HeaderStr = "SOCKETTRAY_SYS_PARAM"
            With Pro.Spindle(0).SocketTraySetupData
                .SocketTraySel = ReadIniValue(HeaderStr, "SOCKET_TRAY_SELECT", .SocketTraySel, DecStr, "s")
                .SelectConnect = ReadIniValue(HeaderStr, "SOCKET_TRAY_CONNECT_SELECT", .SelectConnect, DecStr, "s")
                .SocketNumber = ReadIniValue(HeaderStr, "SOCKET_TRAY_NUMBER", .SocketNumber, DecStr, "s")
                .ModeSelect = ReadIniValue(HeaderStr, "SOCKET_TRAY_MODE_SELECT", .ModeSelect, DecStr, "s")
            End With
            iLoop = 0
            HeaderStr = ReadIniString("SOCKETTRAYPARAM", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            DecStr = ReadIniString("SOCKETTRAYPARAM", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
            ' Forty-eight sockets. Names step by the SOCKETTRAYPARAM LEN, while the position and
            ' channel tables step by one address per entry. With a table base of 0x0300, entry 47
            ' is at 0x032F.
            For kLoop = 0 To 47
                WkStr = ReadIniString("SOCKETTRAYPARAM", "SOCKETTRAY01_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(WkStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
                WkStr = TmpLong.ToString("X4")
                ' Socket names are quoted in the file, and "q" mode returns them without the
                ' quotes.
                Pro.Spindle(iLoop).SocketTraySetupData.SocketName(kLoop) = ReadIniValue("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).SocketTraySetupData.SocketName(kLoop), Pro.iniFile.FILE_FILEDIRECTORY, "q")
                WkStr = ReadIniString("SOCKETTRAYPARAM", "SOCKETPOSTBL01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(WkStr, 16)
                ' Under Option Strict Off, Convert.ToInt32(1, 16) turns 1 into "1" and reads it as
                ' hex, which is 1. So each entry sits one address above the previous one.
                TmpLong = TmpLong + kLoop * Convert.ToInt32(1, 16)
                WkStr = TmpLong.ToString("X4")
                Pro.Spindle(iLoop).SocketTraySetupData.SocketPosSelTable(kLoop) = ReadIniValue("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).SocketTraySetupData.SocketPosSelTable(kLoop), Pro.iniFile.FILE_FILEDIRECTORY, "s")
                WkStr = ReadIniString("SOCKETTRAYPARAM", "CHANNELTBL01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(WkStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(1, 16)
                WkStr = TmpLong.ToString("X4")
                Pro.Spindle(iLoop).SocketTraySetupData.ChannelTable(kLoop) = ReadIniValue("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).SocketTraySetupData.ChannelTable(kLoop), Pro.iniFile.FILE_FILEDIRECTORY, "s")
            Next
            ' Ninety-nine socket-table entries, also one address apart from the SOCKETTBL01 base.
            For kLoop = 0 To 98
                WkStr = ReadIniString("SOCKETTRAYPARAM", "SOCKETTBL01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                TmpLong = Convert.ToInt32(WkStr, 16)
                TmpLong = TmpLong + kLoop * Convert.ToInt32(1, 16)
                WkStr = TmpLong.ToString("X4")
                Pro.Spindle(iLoop).SocketTraySetupData.SocketTable(kLoop) = ReadIniValue("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).SocketTraySetupData.SocketTable(kLoop), Pro.iniFile.FILE_FILEDIRECTORY, "s")
            Next
        End If

        ' Spindles the file does not name keep their empty name
        For iLoop = 0 To Pro.SpindleCnt - 1
            ' For example, the spindle at index 1 named "LOC#2" is cleared to "", while any other
            ' name is kept.
            If Pro.CName(iLoop) = "LOC#" & (iLoop + 1).ToString Then Pro.CName(iLoop) = ""
        Next iLoop
        ' Use and Update are set only after every section has been read.
        Pro.Use = 1
        Pro.Update = 0
        ' Both availability checks use spindle 0's SH version and controller name, read earlier
        ' from SYSTEM11, so they must run after those reads.
        Pro.IsSocketTrayAvailable = ModelProcessCheckVersion.CheckVerAvailableSocketTray(Pro, Pro.Spindle(0).SysInfo.strSHVer, Pro.Spindle(0).SysInfo.strControllerType)
        Pro.IsFieldBusAvailable = ModelProcessCheckVersion.CheckVerAvailableFieldBus(Pro.ControllerType, Pro.Spindle(0).SysInfo.strControllerType)
        ' What was read is the unchanged state of every screen
        For iLoop = 0 To Pro.SpindleCnt - 1
            ' The torque table follows the tool and unit read, as New and Read fill it
            getProgramParameterPercentValue(Pro.Spindle(iLoop))
            With Pro.Spindle(iLoop)
                ' Each Prev field captures the state just read, so the comparison against the
                ' current values starts from the file's content.
                .SysParaPrev = .SysPara
                .ProgParaPrev = .ProgPara
                .JobParaPrev = .JobPara
                .TraceJobParaPrev = .TraceJobPara
                .TraceArmSysParaPrev = .TraceArmSysPara
                .ToolLedAssignPrev = .ToolLedAssign
                .PFCSSetupDataPrev = .PFCSSetupData
                .ToolsNetSetupDataPrev = .ToolsNetSetupData
                .SocketTraySetupDataPrev = .SocketTraySetupData
                ' MuChPara is an array, so it is cloned. A plain assignment would leave both names
                ' on one array, and an edit would then show up in the snapshot too. A Nothing
                ' array is left without a snapshot.
                If .MuChPara IsNot Nothing Then .MuChParaPrev = CType(.MuChPara.Clone, STR_MUCHPARA())
            End With
        Next iLoop
        ' The start-up settings record this file only on success; both failure returns leave them
        ' unchanged.
        GL_StartIni.FILE_FILEDIRECTORY = FileName
        ' The wait cursor set after the checks is cleared before the success return.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Return 0
    End Function

    ''' <summary>
    ''' Next hex field of a packed value (width 2, 4 or 8 digits), converted to the type of cur;
    ''' cur itself when the value ends before it (an older layout).
    ''' </summary>
    Private Function TakeHex(ByVal s As String, ByRef pos As Integer, ByVal width As Integer, ByVal cur As Object) As Object
        ' If the field would run past the end, cur comes back and the cursor does not move, so
        ' every later call on the same value also returns its own cur. With a value of length 8
        ' and width 4, positions 0 and 4 yield fields and position 8 yields cur.
        If s Is Nothing OrElse pos + width > s.Length Then Return cur
        Dim v As Long
        ' The hex is parsed into a Long, so eight digits such as "FFFFFFFF" give the positive
        ' 4294967295 instead of overflowing.
        Dim ok As Boolean = Long.TryParse(s.Substring(pos, width), Globalization.NumberStyles.HexNumber, Nothing, v)
        ' The cursor moves even when parsing fails, so a field that is not hex is skipped but the
        ' fields after it stay aligned.
        pos += width
        If Not ok Then Return cur
        ' A 16-bit field holding a negative Short was written as its two's complement
        If TypeOf cur Is Short AndAlso v > Short.MaxValue Then v -= &H10000
        Return ValueOfType(v, cur)
    End Function

    ''' <summary>
    ''' Next comma-separated decimal field, converted to the type of cur (cur when none is left).
    ''' </summary>
    Private Function TakeCsv(ByVal s As String, ByRef pos As Integer, ByVal cur As Object) As Object
        ' A cursor equal to the length still goes on. It produces an empty part, which String
        ' fields receive as "" and other types turn into cur.
        If s Is Nothing OrElse pos > s.Length Then Return cur
        ' The previous call leaves the cursor on the comma it stopped at, and this skips it. For
        ' "10,20,30" the calls return "10", "20" and "30", with the cursor at 2, 5 and then 8.
        If pos < s.Length AndAlso s(pos) = ","c Then pos += 1
        Dim e As Integer = s.IndexOf(","c, pos)
        If e < 0 Then e = s.Length
        Dim part As String = s.Substring(pos, e - pos)
        pos = e
        ' String targets take the field text as it stands, even when it is empty.
        If TypeOf cur Is String Then Return part
        If part = "" Then Return cur
        ' Val reads the leading number with a dot as the decimal point, and CLng rounds it.
        ' "12abc" gives 12, and "3.7" gives 4.
        Return ValueOfType(CLng(Val(part)), cur)
    End Function

    ''' <summary>
    ''' The rest of a packed value as text (cur when nothing is left).
    ''' </summary>
    Private Function TakeRest(ByVal s As String, ByRef pos As Integer, ByVal cur As Object) As Object
        ' Everything from the cursor onward is returned as text. An empty rest returns cur, and
        ' under Option Strict Off the caller's assignment converts the text to the field's type.
        If s Is Nothing OrElse pos >= s.Length Then Return cur
        Dim part As String = s.Substring(pos)
        pos = s.Length
        Return part
    End Function

    ''' <summary>
    ''' A number as the type of cur (an enum, Byte, Short, Integer, Long, UInteger, Double ...).
    ''' </summary>
    Private Function ValueOfType(ByVal v As Long, ByVal cur As Object) As Object
        ' With no current value to copy a type from, the Long itself is returned.
        If cur Is Nothing Then Return v
        Dim t As Type = cur.GetType
        ' An enum field takes the number as its underlying value, even when no named member has
        ' that value.
        If t.IsEnum Then Return [Enum].ToObject(t, v)
        ' Byte, UInteger and UShort are masked to their width instead of overflowing. 0x1FF
        ' becomes 255 for a Byte.
        If t Is GetType(Byte) Then Return CByte(v And &HFF)
        If t Is GetType(UInteger) Then Return CUInt(v And &HFFFFFFFFL)
        If t Is GetType(UShort) Then Return CUShort(v And &HFFFF)
        If t Is GetType(Boolean) Then Return v <> 0
        If t Is GetType(String) Then Return v.ToString
        ' Any other type goes through Convert.ChangeType. A value outside the target's range, such
        ' as 4294967295 for an Integer, raises OverflowException.
        Return Convert.ChangeType(v, t)
    End Function

    ''' <summary>
    ''' One key of the project file, converted to the type of cur; cur when the key is missing.
    ''' mode: "s" text or number, "x" 4-digit hex, "q" text in quotes.
    ''' </summary>
    Private Function ReadIniValue(ByVal section As String, ByVal key As String, ByVal cur As Object, ByVal file As String, ByVal mode As String) As Object
        ' ChrW(1) is used as the default so that an absent key can be told apart from a key whose
        ' value is empty. An empty value still reaches the type handling below.
        Dim MISSING As String = ChrW(1)
        Dim raw As String = ReadIniString(section, key, MISSING, file)
        If raw = MISSING Then Return cur
        ' The quotes are removed only in "q" mode and only when both the first and last characters
        ' are quotes, so a lone quote character is left as it is.
        If mode = "q" AndAlso raw.Length >= 2 AndAlso raw.StartsWith("""") AndAlso raw.EndsWith("""") Then raw = raw.Substring(1, raw.Length - 2)
        ' Text targets receive the raw value whatever the mode, without trimming.
        If cur Is Nothing OrElse TypeOf cur Is String Then Return raw
        ' In "x" mode the whole text is treated as a single hex field, so "000A" gives 10. Empty
        ' or non-hex text keeps cur.
        If mode = "x" Then
            Dim pos As Integer = 0
            Return TakeHex(raw, pos, raw.Length, cur)
        End If
        If TypeOf cur Is Double OrElse TypeOf cur Is Single OrElse TypeOf cur Is Decimal Then
            Dim d As Double
            ' The invariant culture is tried first and the current culture second. "1.5" parses
            ' everywhere, and "1,5" parses through the second attempt on a culture that uses a
            ' decimal comma.
            If Double.TryParse(raw, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) OrElse Double.TryParse(raw, d) Then
                Return Convert.ChangeType(d, cur.GetType)
            End If
            Return cur
        End If
        ' Boolean targets accept "True" or "False" by name; otherwise any non-zero leading number
        ' counts as True, so "1" is True and "abc" is False.
        If TypeOf cur Is Boolean Then
            Dim bv As Boolean
            If Boolean.TryParse(raw, bv) Then Return bv
            Return Val(raw) <> 0
        End If
        Dim lv As Long
        ' Integer-like targets take only decimal whole numbers after trimming. " 7 " gives 7,
        ' while "12.5" and "0x10" leave cur.
        If Long.TryParse(raw.Trim, lv) Then Return ValueOfType(lv, cur)
        Return cur
    End Function

    ''' <summary>
    ''' One key of the project file whose value is longer than ReadIniString's buffer (the fieldbus
    ''' bit map lists, 8064 characters); "" when it is missing.
    ''' </summary>
    Private Function ReadLongIniString(ByVal section As String, ByVal key As String, ByVal file As String) As String
        ' The buffer holds 16384 characters, enough for the 8064-character fieldbus lists.
        ' GetPrivateProfileString copies at most one less than the size it is given.
        Dim sBuf As New System.Text.StringBuilder(16384)
        ' With "" as the default, a missing key gives an empty string, and TakeHex then keeps
        ' every current value.
        GetPrivateProfileString(section, key, "", sBuf, sBuf.Capacity, file)
        Return sBuf.ToString()
    End Function

    ''' <summary>
    ''' A use bit map (16 bits a hex group, first entry the highest bit) into its 0/1 entries.
    ''' </summary>
    Private Sub ReadBitmap(ByVal hex As String, ByVal arr() As Integer)
        ' An empty value or a missing array leaves the array untouched, so Init's use flags stay.
        If String.IsNullOrEmpty(hex) OrElse arr Is Nothing Then Exit Sub
        Dim bits As New System.Text.StringBuilder
        ' Each group of four hex digits becomes 16 bits, most significant first. "8001" gives
        ' "1000000000000001", which sets entries 0 and 15 to 1. Trailing characters that do not
        ' fill a group are ignored, and a group that is not hex raises FormatException.
        For k As Integer = 0 To hex.Length \ 4 - 1
            bits.Append(Convert.ToString(Convert.ToUInt16(hex.Substring(k * 4, 4), 16), 2).PadLeft(16, "0"c))
        Next k
        ' Only as many entries as both the array and the bits allow are set, so a short value
        ' leaves the tail of the array untouched.
        For k As Integer = 0 To Math.Min(arr.Length, bits.Length) - 1
            arr(k) = If(bits(k) = "1"c, 1, 0)
        Next k
    End Sub

    ''' <summary>
    ''' The PLC timers, comments and ladder image lines of spindle iLoop, as projectWrite writes
    ''' them (EMF38 keys, comments from 16 on in steps of 32, ladder lines from 8192 in steps of 40).
    ''' </summary>
    Private Sub ReadPlcData(ByRef plc As STR_PLCLADDER_DATA, ByVal iLoop As Integer, ByVal ExportVer As Integer, ByVal file As String)
        ' Spindle 0 keys have no prefix and later spindles get "02#", "03#" and so on, matching
        ' the I/O allocation keys.
        Dim prefix As String = If(iLoop = 0, "", (iLoop + 1).ToString("00") & "#")
        Dim timers As String = ReadIniString("PLC_TIMER", prefix & "EMF38#0000", "", file)
        Dim pos As Integer = 0
        ' When Init has not sized the timer array, it is given 16 entries, indices 0 to 15, before
        ' being filled.
        If plc.PlcTimerSetVal Is Nothing Then ReDim plc.PlcTimerSetVal(15)
        For t As Integer = 0 To plc.PlcTimerSetVal.Length - 1
            ' Each timer is one 4-digit hex word of the single PLC_TIMER value. Words past its end
            ' keep their current values.
            plc.PlcTimerSetVal(t) = CLng(TakeHex(timers, pos, 4, plc.PlcTimerSetVal(t)))
        Next t
        plc.PlcComment = New ArrayList
        ' Comment keys start at 16 and step by 32, giving EMF38#0010, EMF38#0030, EMF38#0050 and
        ' so on.
        Dim no As Integer = 16
        Do
            Dim line As String = ReadIniString("PLC_COMMENT", prefix & "EMF38#" & no.ToString("X4"), ChrW(1), file)
            ' The list ends at the first missing key, so a gap in the numbering hides every
            ' comment after it. The lists replace whatever PlcComment and PlcLadderImage held
            ' before.
            If line = ChrW(1) Then Exit Do
            plc.PlcComment.Add(line)
            no += 32
        Loop
        plc.PlcLadderImage = New ArrayList
        ' Ladder lines start at 8192 and step by 40, giving EMF38#2000, EMF38#2028, EMF38#2050 and
        ' so on, and they stop at the first missing key in the same way.
        no = 8192
        Do
            Dim line As String = ReadIniString("PLC_LADDER", prefix & "EMF38#" & no.ToString("X4"), ChrW(1), file)
            If line = ChrW(1) Then Exit Do
            plc.PlcLadderImage.Add(line)
            no += 40
        Loop
    End Sub

End Module
