Option Strict Off
Option Explicit On

Imports System.IO
Imports ZenvaLia.Models
Imports FarPoint.Win.Spread

Partial Module MdlHNRCommon


    ''' <summary>
    ''' Writes the whole project in Pro to the INI file at Pro.iniFile.FILE_FILEDIRECTORY. ExportVer
    ''' 0 writes the current layout. A nonzero ExportVer picks an older layout that leaves out
    ''' fields added later, and takes its version numbers from the MdlHNRHeader export tables. Pro
    ''' is ByRef because FileVersion, the file path and Update are changed on the caller's copy. Any
    ''' exception raised while writing aborts the save and restores the backup.
    ''' </summary>
    Public Sub projectWrite(ByRef Pro As STR_PROJECT, Optional ByVal ExportVer As Integer = 0)

        ' HeaderStr holds the part of a key before the #, the segment name. For some blocks it is
        ' fixed in code to EMF03 or EMF01, and for others it is re-read from the section's SEG
        ' entry in AddressDEF.ini. Near the end it also holds whole section names, such as
        ' PFCS_SETTINGS or a panel's POSASSIGN prefix. Its meaning at any use must therefore be
        ' taken from the nearest assignment above that use.
        Dim HeaderStr As String
        ' DecStr is the most reused variable here. It can hold the address half of a key, a
        ' literal key name such as TOOLSW, a LEN value, or a complete run of hex words for an I/O
        ' allocation table. For the PFCS, Tools Net and socket-tray writes it holds the project
        ' file path. Any statement added between an assignment and its use must check which of
        ' these roles is active at that point.
        Dim DecStr As String
        ' LenStr holds a section's LEN entry from AddressDEF.ini as hex text. It is the address
        ' stride between one record and the next. It is parsed with base 16 each time a loop
        ' multiplies by it, so it must be valid hex whenever such a loop runs.
        Dim LenStr As String
        ' BakStr keeps its value even when the rename into it fails. The success cleanup and the
        ' failure Catch therefore both act on a name that may not exist. Both wrap their file
        ' calls in a Try with an empty Catch, so a missing backup never raises an error.
        Dim BakStr As String
        Dim iLoop As Integer
        Dim jLoop As Integer
        Dim kLoop As Integer
        ' TmpLong carries the base-plus-offset arithmetic for hex addresses. Later it becomes the
        ' For Each variable over the PLC timer values. Because it is a Long, ToString("X4") pads
        ' it to at least four digits and prints more digits for any value above FFFF, which
        ' lengthens the key or value it goes into.
        Dim TmpLong As Long
        ' TmpNo is the running address counter for the PLC comment and ladder keys. For every
        ' spindle it restarts at 0010 hex for comments and at 2000 hex for ladder lines.
        Dim TmpNo As Integer
        ' BitPos is the zero-based bit number taken from a result-allocation item number, so item
        ' 1 is bit 0 and item 16 is bit 15.
        Dim BitPos As Integer
        ' WkStr accumulates the value string for the current key. It is also reused as a computed
        ' key address and as the For Each variable over PLC comment and ladder strings. Each block
        ' starts by setting it to "" or by assigning it outright, so no block inherits text from
        ' the one before.
        Dim WkStr As String
        ' gakannkaisuu is passed to CheckID500 and then serves as the exclusive upper bound of the
        ' loop that writes ID areas from index 100 upward.
        Dim gakannkaisuu As Integer
        ' bolID500 holds the result of CheckID500. When it is False, no ID area from index 100
        ' upward is written, whatever gakannkaisuu holds.
        Dim bolID500 As Boolean
        ' FuncLimit is fetched with GetInstance inside the Zigbee branch for each spindle. Only
        ' its ModeRelayUnit flag is read here, so the relay keys depend on that flag and not on
        ' any field of the spindle.
        Dim FuncLimit As ModelFunctionLimit

        ' bolHnr2 records that a .hnr2 path was changed to .hnr2a, so that message 137 can be
        ' shown after a successful save. The failure path never reads it.
        Dim bolHnr2 As Boolean

        ' The backup name is the full project path with a 14-digit timestamp added after the
        ' extension. It therefore sits in the same folder as the project file and keeps the
        ' project's own extension inside its name.
        BakStr = Pro.iniFile.FILE_FILEDIRECTORY & System.DateTime.Now.ToString("yyyyMMddhhmmss")

        bolHnr2 = False

        ' tmpbit receives one 16-character binary slice parsed as UInt16. That range, 0 to 65535,
        ' is exactly what X4 prints as 0000 to FFFF, so each bitmap word in the file is always
        ' four hex digits.
        Dim tmpbit As UInt16
        ' bitstr is a whole bitmap as a string of 0 and 1 characters, most significant bit first.
        ' bitstr2 takes one 16-character slice of it at a time.
        Dim bitstr As String
        Dim bitstr2 As String

        'INIファイル形式以外で読み込まれた場合、INI形式にする

        If Not Path.GetFileName(Pro.iniFile.FILE_FILEDIRECTORY).StartsWith("*INIT*", StringComparison.Ordinal) Then
            ' Reached only when the file name does not start with "*INIT*". For such a name the
            ' sub returns without writing, without any message and without changing the cursor.
            Try

                ' Rename will not overwrite an existing file, so a new stamp is taken until the
                ' name is free. The stamp has one-second resolution, so this loop can spin for up
                ' to a second. "hh" is a 12-hour hour, so a backup left behind from twelve hours
                ' earlier carries the same name.
                While (File.Exists(BakStr))
                    BakStr = Pro.iniFile.FILE_FILEDIRECTORY & System.DateTime.Now.ToString("yyyyMMddhhmmss")

                End While

                ' Moving the current file away before writing means every save starts from an
                ' empty file. Sections and keys skipped below are then truly absent instead of
                ' keeping values from the previous save; this covers unused panel positions,
                ' optional wireless keys and fields left out of an older export. The moved file is
                ' the copy the outer Catch puts back if writing fails.
                Rename(Pro.iniFile.FILE_FILEDIRECTORY, BakStr)
            Catch
                ' The rename also fails when no file exists yet, as for a new project, and the
                ' save then goes on with no backup. If the file is still there, writing into it
                ' would mix old and new keys with nothing to restore, so the save stops here with
                ' message 217.
                If File.Exists(Pro.iniFile.FILE_FILEDIRECTORY) Then
                    ' The same message 217 is used for this early stop and for a failed write in
                    ' the outer Catch. Pro is untouched at this point: FileVersion, the file path
                    ' and Update still hold the caller's values.
                    gMsgOut(217, "")
                    ' The cursor is reset although this sub has not yet set the wait cursor, so
                    ' any cursor the caller had set is cleared as well.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End Try

            ' Everything from here to the Catch forms one unit. An exception anywhere in it ends
            ' in the Catch, which discards the new file and moves the backup back. Such exceptions
            ' include a hex or binary parse of bad text, a Substring past the end, a Mid start
            ' below 1, and an index beyond an array's size.
            Try
                Dim intTemp As Integer

                Dim tempstr1 As String
                Dim tempstr2 As String


                ' LastIndexOf searches the whole path, not just the file name. For a path with no
                ' dot it returns -1, Substring(0) yields the whole path, and the comparison with
                ' HNR2 does not match. Such a file is saved under its own name.
                intTemp = Pro.iniFile.FILE_FILEDIRECTORY.LastIndexOf(".")
                tempstr2 = Pro.iniFile.FILE_FILEDIRECTORY.Substring(intTemp + 1)
                tempstr2 = tempstr2.ToUpper()
                ' A .hnr2 file, matched in any letter case, is saved under the same name with the
                ' extension .hnr2a. The .hnr2 file was already moved to the backup name, and that
                ' backup is deleted after a successful save, so afterwards only the .hnr2a file
                ' remains. Message 137 is shown at the end only in this case.
                If tempstr2 = "HNR2" Then
                    ' tempstr1 is the path up to the last dot, without the dot. D:\proj\a.HNR2
                    ' becomes D:\proj\a and then D:\proj\a.hnr2a. The new extension is always
                    ' written in lower case, whatever case the old one had.
                    tempstr1 = Pro.iniFile.FILE_FILEDIRECTORY.Substring(0, intTemp)
                    ' Pro is ByRef, so the caller's Pro.iniFile.FILE_FILEDIRECTORY changes here
                    ' and keeps the new value even if the save fails later. In that case the Catch
                    ' deletes the .hnr2a path and renames the backup taken from the .hnr2 file to
                    ' that .hnr2a path.
                    Pro.iniFile.FILE_FILEDIRECTORY = tempstr1 & ".hnr2a"
                    bolHnr2 = True
                End If

                ' The wait cursor set here is reset to the default on every exit below, on success
                ' and on failure alike.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                'HEADER
                WriteIniString("HEADER", "FILEKEY", "HNRFILE_", Pro.iniFile.FILE_FILEDIRECTORY)

                ' EMF03 and the addresses 0200 and 0280 are fixed in code and not looked up in
                ' AddressDEF.ini. The version therefore goes to key EMF03#0200 in HEADER, and the
                ' project name to EMF03#0280.
                HeaderStr = "EMF03"
                DecStr = "0200"
                ' FileVersion uses two digits per part, so 1, 5 and 12 give 01.05.12. For a
                ' nonzero ExportVer the numbers come from the export tables. The caller's
                ' Pro.FileVersion keeps the exported value after return.
                If ExportVer = 0 Then
                    ' For example, CONST_MAJOR 2, CONST_MINOR 10 and CONST_BUILD 3 give 02.10.03.
                    ' The format 00 only sets a minimum width, so a part of 100 or more prints
                    ' three digits and lengthens the string.
                    Pro.FileVersion = String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD)
                Else
                    ' Besides picking these version numbers, ExportVer also decides which gated
                    ' fields appear further down, through the tests against 3, 4 and 5. Version 3
                    ' adds the arm-select words, version 4 the trace and TCU data, and version 5
                    ' the fieldbus block and two channel words.
                    Pro.FileVersion = String.Format("{0:00}.{1:00}.{2:00}", MdlHNRHeader.Export_MAJOR(ExportVer), MdlHNRHeader.Export_MINOR(ExportVer), MdlHNRHeader.Export_BUILD(ExportVer))
                End If
                WriteIniString("HEADER", HeaderStr & "#" & DecStr, Pro.FileVersion, Pro.iniFile.FILE_FILEDIRECTORY)
                DecStr = "0280"
                ' Pro.Name is written as stored, with no quoting or escaping.
                WriteIniString("HEADER", HeaderStr & "#" & DecStr, Pro.Name, Pro.iniFile.FILE_FILEDIRECTORY)

                ' HEADER gets CName(0) exactly as stored, even when it is empty. Only the
                ' per-spindle SPINDLEHEADER sections below replace an empty name with LOC# and the
                ' spindle number.
                WriteIniString("HEADER", "CONTROLER_NAME", Pro.CName(0), Pro.iniFile.FILE_FILEDIRECTORY)
                ' If AddressDEF.ini has no PROJECT_PATH entry, the literal text PROJECT_PATH
                ' becomes the key name. The value is the path of the file being written, after any
                ' .hnr2a rename.
                DecStr = ReadIniString("HEADER", "PROJECT_PATH", "PROJECT_PATH", Application.StartupPath & "\ini\AddressDEF.ini")
                WriteIniString("HEADER", DecStr, Pro.iniFile.FILE_FILEDIRECTORY, Pro.iniFile.FILE_FILEDIRECTORY)

                ' Like PROJECT_PATH, this key name comes from AddressDEF.ini and falls back to the
                ' literal SPINDLE_CNT. The spindle count itself is written in decimal.
                DecStr = ReadIniString("HEADER", "SPINDLE_CNT", "SPINDLE_CNT", Application.StartupPath & "\ini\AddressDEF.ini")
                ' The per-spindle loops run SpindleCnt times. With SpindleCnt 0 they write
                ' nothing, while the spindle-1 blocks still read Spindle(0).
                WriteIniString("HEADER", DecStr, Pro.SpindleCnt.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                ' Port settings are taken from spindle 1 only and written once to HEADER.
                iLoop = 0

                DecStr = "PORT_SW"
                ' Port.Sw and Com.Port go through CStr. The LAN address and the connection name
                ' below are written as stored text. All four use literal key names, not
                ' AddressDEF.ini entries.
                WriteIniString("HEADER", DecStr, CStr(Pro.Spindle(iLoop).Port.Sw), Pro.iniFile.FILE_FILEDIRECTORY)

                DecStr = "PORT_COM_PORT"
                WriteIniString("HEADER", DecStr, CStr(Pro.Spindle(iLoop).Port.Com.Port), Pro.iniFile.FILE_FILEDIRECTORY)

                DecStr = "PORT_LAN_IPADDRESS"
                WriteIniString("HEADER", DecStr, Pro.Spindle(iLoop).Port.Lan.IPAddress, Pro.iniFile.FILE_FILEDIRECTORY)

                DecStr = "PORT_CONNECTIONNAME"
                WriteIniString("HEADER", DecStr, Pro.Spindle(iLoop).Port.CName, Pro.iniFile.FILE_FILEDIRECTORY)

                ' Section names add the spindle number to the base name, so spindle 1 writes
                ' SYSTEM11 and SYSTEM21, and spindle 10 writes SYSTEM110 and SYSTEM210.
                ' SPINDLEHEADER, TOOL, PROGRAM, MULTICH and TRACESYSTEM1 work the same way.
                For iLoop = 0 To Pro.SpindleCnt - 1
                    ' An empty controller name is saved as LOC# plus the spindle number, e.g.
                    ' LOC#2 for the second spindle.
                    If Pro.CName(iLoop) = "" Then
                        WriteIniString("SPINDLEHEADER" & (iLoop + 1).ToString, "CONTROLER_NAME", "LOC#" & (iLoop + 1).ToString, Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("SPINDLEHEADER" & (iLoop + 1).ToString, "CONTROLER_NAME", Pro.CName(iLoop), Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    DecStr = "TOOLSW"
                    ' TOOLSW and TYPE are literal key names inside SPINDLEHEADERn, not addresses
                    ' from AddressDEF.ini. CStr renders the values with VB's default conversion.
                    WriteIniString("SPINDLEHEADER" & (iLoop + 1).ToString, DecStr, CStr(Pro.Spindle(iLoop).ToolSw), Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = "TYPE"
                    WriteIniString("SPINDLEHEADER" & (iLoop + 1).ToString, DecStr, CStr(Pro.Spindle(iLoop).Type), Pro.iniFile.FILE_FILEDIRECTORY)
                    'Toolデータ
                    HeaderStr = ReadIniString("TOOL", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' TOOL keys are built as SEG#ENTRY, with both halves read from AddressDEF.ini.
                    ' A missing SEG or entry leaves the NOADD default in the key. All missing
                    ' entries in one section then produce the same key, so each later write
                    ' replaces the earlier value under it. SYSTEM1 and TRACESYSTEM1 keys behave
                    ' the same way.
                    DecStr = ReadIniString("TOOL", "MODEL", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.strModel, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("TOOL", "TYPE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.strType, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("TOOL", "GEARRATIO", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' ToString with no format on these Double ratios follows the current culture.
                    ' The decimal separator in the file therefore depends on the machine's
                    ' regional settings, so a ratio of one and a half may appear as 1.5 or as 1,5.
                    WriteIniString("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.dblGearRatio.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("TOOL", "EXTRATIO", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.dblExtRatio.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("TOOL", "RATETRQ", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' lngRateTRQ and lngMotorSpeed are written in decimal, unlike the SYSTEM2
                    ' parameter words, which are hex.
                    WriteIniString("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.lngRateTRQ.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("TOOL", "MOTORSPEED", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("TOOL" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, Pro.Spindle(iLoop).Tool.lngMotorSpeed.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "TOOL_TYPE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' SYSTEM1n keys are the bare AddressDEF.ini entry with no SEG# prefix. Values
                    ' are written as stored text or as decimal numbers, never as hex words.
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strToolType, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "TOOL_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strToolSerialNum, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "TIGHTENIND_ID", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.lngTighteningID.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "TOOL_INTERNAL_GEAR", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.dblToolIntGear.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "TOOL_EXTERNAL_GEAR", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.dblToolExtGear.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "TOOL_INITIAL0", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' intToolInitial0 and intToolCheckValue use plain ToString, so they appear in
                    ' decimal.
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.intToolInitial0.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "TOOL_CHECK_VALUE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.intToolCheckValue.ToString, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "BLOCK0_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strBlock0SerialNum, Pro.iniFile.FILE_FILEDIRECTORY)

                    DecStr = ReadIniString("SYSTEM1", "H8S_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' bolsametest is an Integer result code, despite its name. Only the value 1 is
                    ' tested, and any other return writes the stored version strings.
                    Dim bolsametest As Integer
                    ' When this check returns 1, the H8S and SH versions and the FILE_VERSION key
                    ' are written empty instead of the stored values. The one result is reused for
                    ' all three keys.
                    bolsametest = checkH8SandSHSoftVersionTypeSame(Pro, iLoop, SoftVersionTypeSame.useFileWrite, Pro.Spindle(iLoop).SysInfo.strH8SVer, Pro.Spindle(iLoop).SysInfo.strSHVer, ExportVer)
                    If bolsametest = 1 Then
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strH8SVer, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    DecStr = ReadIniString("SYSTEM1", "SH_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    If bolsametest = 1 Then
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strSHVer, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    ' Wireless versions are written only for Zigbee tools. The relay-unit, MAC and
                    ' 32-bit address keys also need ModeRelayUnit; otherwise those keys are absent
                    ' from the file.
                    If Pro.Spindle(iLoop).Tool.isZigbee Then
                        DecStr = ReadIniString("SYSTEM1", "WIRELESS_MODULE_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        ' All CordlessInfo values in this branch are written as stored text, with
                        ' no hex or numeric conversion.
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.WirelessModuleSoftVer, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("SYSTEM1", "TOOL_SOFT_VERSION1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolSoftVer1, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("SYSTEM1", "TOOL_SOFT_VERSION2", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolSoftVer2, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("SYSTEM1", "SERVODRIVER_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ServoDriverSoftVersion, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("SYSTEM1", "TRANS_BOARD_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.TransBoardSoftVer, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("SYSTEM1", "TOOL_WIRELESS_MODULE_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolWirelessMdlSoftVer, Pro.iniFile.FILE_FILEDIRECTORY)

                        ' The relay-unit keys depend on ModeRelayUnit from ModelFunctionLimit, not
                        ' on any field of the spindle. Two Zigbee spindles therefore get the relay
                        ' keys together or not at all.
                        FuncLimit = ModelFunctionLimit.GetInstance()
                        If FuncLimit.ModeRelayUnit Then
                            DecStr = ReadIniString("SYSTEM1", "WIRELESS_MODULE_MAC_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                            WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.WirelessModuleMacAddress, Pro.iniFile.FILE_FILEDIRECTORY)

                            DecStr = ReadIniString("SYSTEM1", "WIRELESS_MODULE_32BIT_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                            WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.WirelessModule32bitAddress, Pro.iniFile.FILE_FILEDIRECTORY)

                            DecStr = ReadIniString("SYSTEM1", "RELAY_UNIT_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                            WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.RelayUnitSoftVersion, Pro.iniFile.FILE_FILEDIRECTORY)

                            DecStr = ReadIniString("SYSTEM1", "RELAY_UNIT_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                            WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.RelayUnitSerialNo, Pro.iniFile.FILE_FILEDIRECTORY)

                            DecStr = ReadIniString("SYSTEM1", "RELAY_UNIT_SELECT", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                            ' RelayUnitSelect goes through CStr and is the only converted value in
                            ' this relay group. The MAC and 32-bit addresses for both the module
                            ' and the tool are written as stored text.
                            WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, CStr(Pro.Spindle(iLoop).CordlessInfo.RelayUnitSelect), Pro.iniFile.FILE_FILEDIRECTORY)

                            DecStr = ReadIniString("SYSTEM1", "BLOCK0_TOOL_MAC_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                            WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolWirelessModuleMacAddress, Pro.iniFile.FILE_FILEDIRECTORY)

                            DecStr = ReadIniString("SYSTEM1", "BLOCK0_TOOL_32BIT_ADDRESS", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                            WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).CordlessInfo.ToolWirelessModule32bitAddress, Pro.iniFile.FILE_FILEDIRECTORY)
                        End If
                    End If

                    DecStr = ReadIniString("SYSTEM1", "FILE_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' Handy2000 also gets an empty FILE_VERSION, whatever the check returned.
                    ' Handy2000CordLess is a separate type and is not covered by this test.
                    If (bolsametest = 1) Or Pro.ControllerType = Enum_ControllerType.Handy2000 Then
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, "", Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strFileSysVer, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    ' Soft DIP switch values exist only for Handy2000CordLess.
                    If Pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                        DecStr = ReadIniString("SYSTEM1", "SOFT_DIPSW1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.SoftDipSw1, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("SYSTEM1", "SOFT_DIPSW2", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.SoftDipSw2, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    DecStr = ReadIniString("SYSTEM1", "BLOCK0_CONTROLLER_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' strControllerType goes under BLOCK0_CONTROLLER_NAME. This key is separate
                    ' from the CONTROLER_NAME keys written from CName in HEADER and
                    ' SPINDLEHEADERn.
                    WriteIniString("SYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).SysInfo.strControllerType, Pro.iniFile.FILE_FILEDIRECTORY)

                    'SystemDataI
                    HeaderStr = "EMF01"
                    ' From here on, SYSTEM2n uses fixed EMF01 addresses written in code rather
                    ' than read from AddressDEF.ini. They are 0000, 000E, 0010, 0040, 0070, 0080,
                    ' 00E0 and 00E1, each key holding its own run of words.
                    DecStr = "0000"

                    WkStr = ""

                    ' Each X4 field is one word of four hex digits, so S_PRM_UNIT = 10 becomes
                    ' 000A. X4 pads but never truncates, so a value above FFFF comes out longer
                    ' and shifts every later field in the string. This block is fourteen words (56
                    ' characters) at EMF01#0000.
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_CODE_ADDRESS.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_UNIT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_EX_GEAR_SELECT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_EX_GEAR_RATIO.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_SYSTEM_SPAN.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_SPAN_SELECT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_SYSTEM_ANG_SPAN.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_ANG_SPAN_SELECT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_RVS_TRQ_LIMIT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PRCAL_CHECK.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_SAFETY_LEVEL.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_SAFETY_TIME.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_CH_CONT_SELECT.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_ID_SELECT.ToString("X4")

                    WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    ' 000E is the address right after the fourteen words written from 0000 (0000
                    ' to 000D). S_PRM_ID_POSITION is appended as it is, without X4 formatting, so
                    ' its width comes from the value itself.
                    DecStr = "000E"
                    WkStr = ""
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_ID_POSITION
                    WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)


                    ' The record at EMF01#0010 is 49 words (196 hex characters) in the current
                    ' layout and 48 words (192 characters) below export version 3.
                    DecStr = "0010"
                    WkStr = ""

                    '------arm select app
                    If ExportVer = 0 Or ExportVer >= 3 Then
                        ' Only this first word is gated. In an export below version 3,
                        ' S_PRM_COUNTER becomes the first word at 0010, and every later field
                        ' moves four characters earlier in the value.
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_ID_LOCK.ToString("X4")
                    End If

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_COUNTER.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TRC_SAMPLE.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TRC_START_POINT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TRC_OVER.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TRQ_RAMP_GAIN.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_START_OFF_DELAY_TIME.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PLC_DATA_LENGTH.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PLC_STOP_BIT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC1_SELECT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC1_BOARDRATE.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC1_PARITY.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC1_DATA_LENGTH.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC1_STOP_BIT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC1_DATA_OUT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC2_SELECT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC2_BOARDRATE.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC2_PARITY.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC2_DATA_LENGTH.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PC2_STOP_BIT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS0.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS1.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS2.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_IP_ADDRESS3.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK0.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK1.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK2.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_SUB_NET_MASK3.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY0.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY1.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY2.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_GATEWAY3.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TCPIP_ALIVE_TIME.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_TYPE.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_BYTE_ORDER.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_STATICTICS.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_MULTISPINDLE.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_JUDGE_OUT_TIME.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_BUZZER_SELECT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_SW_SELECT.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_TIGHTENING.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_LOOSENING.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_CONTINUE.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_MLT_SYNC_TIME.ToString("X4")

                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT.ToString("X4")

                    ' MultiSpdlUpd closes the record as word 49 in the current layout, or word 48
                    ' when ID_LOCK is left out.
                    WkStr = WkStr & Pro.Spindle(iLoop).SysPara.MultiSpdlUpd.ToString("X4")

                    WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    ' VB does not reinitialize a Dim without an initializer on each pass of the
                    ' loop. The assignment to 0 below is therefore what gives each spindle's first
                    ' conversion a known starting value.
                    Dim TempLED As Integer


                    'tracearm
                    If ExportVer = 0 Or ExportVer >= 4 Then
                        TempLED = 0

                        HeaderStr = "EMF01"
                        DecStr = "0040"     ''fmp2kのみとして
                        WkStr = ""
                        ' The trace-arm record at EMF01#0040 exists only in the current layout and
                        ' in export version 4 and above; in older exports SYSTEM2n has no 0040
                        ' key. The arm table select, both arm lengths, the length-2 offset and the
                        ' arm type come first, as five X4 words.
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_TABLE_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH1.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH2.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_LENGTH2_OFFSET.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_ARM_TYPE.ToString("X4")
                        ' A fixed 0000 word fills the sixth slot so the lead and pulse values keep
                        ' their positions.
                        WkStr = WkStr & "0000"
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_X_LEAD.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Y_LEAD.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Z_LEAD.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_X_PULS.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Y_PULS.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceArmSysPara.S_PRM_Z_PULS.ToString("X4")
                        ' The converted value for each LED comes back in TempLED and is written as
                        ' one word.
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TOOL_CW_LED, False)
                        ' Each LED word is produced by ConvertToolLedAssignData with False as the
                        ' third argument and then appended with X4. Twelve words precede the first
                        ' one, so the CW LED word starts at hex character 48 of the value. The
                        ' fixed call order from CW to POS_INVALID decides each LED's position.
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TOOL_CCW_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_SYS_ERROR_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_RESET_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_OK_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_HIGH_NG_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_LOW_NG_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_JOB_OK_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_JOB_NG_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_NX_OK_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_NX_NG_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_LOCK_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TOOL_LOCK_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_CH_INVALID_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_JOB_INVALID_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_ID_INVALID_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_REV_INVALID_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_POS_INVALID_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ' The five cordless LED words come before the socket-tray LED word. Before
                        ' that word come 5 arm words, the filler, 6 lead and pulse words and 19
                        ' LED words. It is therefore word 31 for other controllers and word 36 for
                        ' Handy2000CordLess, making the record 128 or 148 hex characters.
                        If Pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                            ' The five cordless LED words sit between POS_INVALID and
                            ' SOCKET_TRAY_NOT_READY. A reader of this record must know the
                            ' controller type to find the socket-tray word.
                            ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED, False)
                            WkStr = WkStr & TempLED.ToString("X4")
                            ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED, False)
                            WkStr = WkStr & TempLED.ToString("X4")
                            ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED, False)
                            WkStr = WkStr & TempLED.ToString("X4")
                            ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_BATTERY_ALARM_LED, False)
                            WkStr = WkStr & TempLED.ToString("X4")
                            ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_UPDATING_PARAM_LED, False)
                            WkStr = WkStr & TempLED.ToString("X4")
                        End If

                        'add new
                        ConvertToolLedAssignData(TempLED, Pro.Spindle(iLoop).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED, False)
                        WkStr = WkStr & TempLED.ToString("X4")
                        ' A single key, EMF01#0040 in SYSTEM2n, carries the whole arm, lead, pulse
                        ' and LED record.
                        WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    End If

                    ' Fieldbus addresses go to EMF01#0080 only for controller types numbered 1 and
                    ' above. They also require the current layout or export version 5 and above.
                    If (Pro.ControllerType >= 1 And (ExportVer = 0 Or ExportVer >= 5)) Then
                        HeaderStr = "EMF01"
                        DecStr = "0080"
                        WkStr = ""
                        ' The record holds six words, 24 hex characters. In order: DeviceNet MAC
                        ' ID and baud rate, PROFIBUS node address, CC-Link station number and baud
                        ' rate, and one word for the EtherNet/IP and PROFINET address setting.
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_DVICENET_MACID.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_DVICENET_BAUDRATE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_PROFIBUS_NODE_ADDRESS.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_CCLINK_STATION_NUMBER.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_CCLINK_BAUD_RATE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS.ToString("X4")
                        WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    ' The cordless blocks are not gated by ExportVer, so every export for
                    ' Handy2000CordLess includes them.
                    If Pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                        HeaderStr = "EMF01"
                        DecStr = "0070"
                        WkStr = ""
                        ' The 0070 record holds five words, 20 hex characters: display-off time,
                        ' power-off time, battery alarm level, battery error level and tool light.
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_DISPLAY_OFF_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_POWER_OFF_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_BATTERY_ALARM_LEVEL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_BATTERY_ERROR_LEVEL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_TOOL_LIGHT.ToString("X4")
                        WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        ' 00E0 and 00E1 are separate keys. Whatever width the unformatted wireless
                        ' channel has, it cannot shift the TX power and error-select words stored
                        ' at 00E1.
                        DecStr = "00E0"
                        WkStr = ""
                        ' S_PRM_WIRELESS_CHANNEL is appended without X4 formatting, as stored.
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_CHANNEL
                        WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)


                        DecStr = "00E1"
                        WkStr = ""
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_TX_POWER.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT.ToString("X4")
                        WriteIniString("SYSTEM2" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    If ExportVer = 0 Or ExportVer >= 4 Then
                        ' AddressDEF.ini is searched for the key TCU_REDAY exactly as spelled
                        ' here, while the field written is TCU_READY. TRACESYSTEM1n keys, like
                        ' those of SYSTEM1n, have no SEG# prefix.
                        DecStr = ReadIniString("TRACESYSTEM1", "TCU_REDAY", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        ' TCU_READY and the three coordinate offsets are hex words. The serial
                        ' number and the software version between them are written as stored text.
                        WkStr = Pro.Spindle(iLoop).TraceArmSysInfo.TCU_READY.ToString("X4")
                        WriteIniString("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("TRACESYSTEM1", "TCU_SERIAL_NUMBER", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_SERIAL_NUMBER, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("TRACESYSTEM1", "TCU_SOFT_VERSION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WriteIniString("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, Pro.Spindle(iLoop).TraceArmSysInfo.TCU_SOFT_VERSION, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("TRACESYSTEM1", "TCU_COORDINATE_OFFSET_X", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        ' If an offset field is a negative Integer, X4 prints its full
                        ' two's-complement form, so -1 becomes FFFFFFFF, eight digits, and not
                        ' FFFF.
                        WkStr = Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X.ToString("X4")
                        WriteIniString("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("TRACESYSTEM1", "TCU_COORDINATE_OFFSET_Y", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y.ToString("X4")
                        WriteIniString("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        DecStr = ReadIniString("TRACESYSTEM1", "TCU_COORDINATE_OFFSET_Z", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = Pro.Spindle(iLoop).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z.ToString("X4")
                        WriteIniString("TRACESYSTEM1" & (iLoop + 1).ToString, DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    End If

                    'Channnel
                    HeaderStr = ReadIniString("PROGRAM", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' PROGRAM SEG and LEN are read once per spindle. LEN is the hex stride between
                    ' one channel's record and the next.
                    LenStr = ReadIniString("PROGRAM", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' Exactly 99 channels, indexes 0 to 98, are written for every spindle, whether
                    ' a channel is in use or not. ProgPara.CH must hold at least 99 entries, or
                    ' the index fails and the save is rolled back.
                    For kLoop = 0 To 98

                        ' Each channel also gets a CH_NUMn key holding CH(k).No, with n running
                        ' from 1 to 99 in decimal. It is written next to the channel's address
                        ' key.
                        DecStr = "CH_NUM" & (kLoop + 1).ToString
                        WriteIniString("PROGRAM" & (iLoop + 1).ToString, DecStr, CStr(Pro.Spindle(iLoop).ProgPara.CH(kLoop).No), Pro.iniFile.FILE_FILEDIRECTORY)

                        ' The base entry is re-read from AddressDEF.ini on every pass and gives
                        ' the same value for all 99 channels. Only the k × LEN offset changes from
                        ' one channel to the next.
                        DecStr = ReadIniString("PROGRAM", "CH01_00_CHANNEL_SPAN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        ' Channel k's address is the CH01 base from AddressDEF.ini plus k times
                        ' LEN, both hex. For example, base 0100 and LEN 0090 put channel 3 (k = 2)
                        ' at 0100 + 2 × 0090 = 0220. A missing entry reads as "NOADD", which is
                        ' not hex, so ToInt32 throws and the whole save is rolled back. Every
                        ' address computed below follows the same rule.
                        TmpLong = Convert.ToInt32(DecStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                        ' The address is printed with X4, so it stays four digits up to FFFF. An
                        ' address of 0220 gives the key SEG#0220.
                        DecStr = TmpLong.ToString("X4")
                        WkStr = ""

                        ' For fields CH01_00 to CH01_98 the word index equals the number in the
                        ' field name, so CH01_n starts at hex character 4n of the value. CH01_41,
                        ' for example, starts at character 164.
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_00_CHANNEL_SPAN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_01_CHANNEL_ANG_SPAN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_02_FASTENING_METHOD.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_03_START_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_04_PULSE_START_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_05_SEAT_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_06_SEAT_TRQ_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_07_ANGLE_START_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_08_SNUG_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_09_FINAL_TRQ_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_10_TARGET_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_11_FINAL_TRQ_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_12_PEAK_TRQ_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_13_PEAK_TRQ_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_14_FINAL_ANGLE_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_15_TARGET_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_16_FINAL_ANGLE_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_17_STEP_CONTROL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_18_TRQ_RAMP.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_19_TR_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_20_TR1_FILTER_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_21_TR2_FILTER_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_22_TR2_MONITOR_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_23_TR1_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_24_TR1_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_25_TR2_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_26_TR2_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_27_BR_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_28_BR_FILTER_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_29_BR_MONITOR_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_30_BR_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_31_BR_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_32_SOCKET_IN_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_33_PRE_SEAT_TRQ_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_34_FINAL_TIME_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_35_FINAL_TIME_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_36_TOTAL_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_37_PAUSE_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_38_SOCKE_IN_SPEED.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_39_FIRST_SPEED.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_40_FINAL_SPEED.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_41_HIGH_SPEED_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_42_HIGH_SPEED.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_43_HIGH_SPEED_REV.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_44_LOW_SPEED_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_45_LOW_SPEED.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_46_LOW_SPEED_CHANGE_TRQ.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_47_DRIVE_MODE_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_48_STOP_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_49_RUN_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_50_PULSE_LEVEL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_51_PULSE_COUNT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_52_DRIVE_CONTROL_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_53_FIRST_SLOPE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_54_DRIVE_SLOPE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_55_D_END_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_56_D_END_TIME.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_57_MICRO_PULSE_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_58_MICRO_PULSE_LEVEL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_59_MICRO_PULSE_CHG_TRQ.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_60_MICRO_PULSE_SLOPE.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_61_RVS_PULSE_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_62_RVS_PULSE_OFF_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_63_RVS_PULSE_ON_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_64_RVS_PULSE_LEVEL.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_65_CURRENT_LIMIT.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_66_S_MON_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_67_S_MON_START_REV.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_68_S_MON_MONITOR_REV.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_69_MONITOR_TRQ_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_70_MONITOR_TRQ_MAX.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_71_S_CUR_MON_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_72_S_CUR_MON_START_REV.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_73_S_CUR_MON_REV.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_74_S_CUR_MON_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_75_S_CUR_MON_MAX.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_76_F_CUR_MON_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_77_F_CUR_MON_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_78_F_CUR_MON_MAX.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_79_COUNTER_TYPE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_80_COUNTER_NUMBER.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_81_COUNTER_METHOD.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_82_DIRECTION.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_83_TREND_MONITOR.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_84_SAMPLE_SIZE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_85_X_TRQ_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_86_X_TRQ_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_87_X_ANG_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_88_X_ANG_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_89_R_TRQ_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_90_R_TRQ_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_91_R_ANG_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_92_R_ANG_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_93_DATA_OUT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_94_RUNDOWN_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_95_RUNDOWN_ANGLE_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_96_RUNDOWN_ANGLE_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_97_COUNT_METHOD_B.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_98_TOOL_LOCK.ToString("X4")

                        '------arm select app
                        If ExportVer = 0 Or ExportVer >= 3 Then
                            ' CH01_99 sits in the middle of the channel record. An export below
                            ' version 3 therefore moves CH01_100 and every later word one place
                            ' earlier. Fields gated on versions 3, 4 and 5 follow the same rule
                            ' further down.
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_99_SEAT_SPEED_CONTROL_POINT.ToString("X4")
                        End If
                        ' CH01_100 is at word index 100 in the current layout and at 99 below
                        ' export version 3. The same one-word shift carries through to CH01_130.
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_100_SEAT_TRQ_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_101_ANG_START_TRQ_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_102_ANG_START_TRQ_MAX.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_103_IDOLE_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_104_SELF_TAP_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_105_SELF_TAP_INTERVAL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_106_SELF_TAP_NUM.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_107_SELF_TAP_MIN.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_108_SELF_TAP_MAX.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_109_COMPENSATE_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_110_COMPENSATE_POINT.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_111_R_ANG_PULSE_START_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_112_R_ANG_ANGLE_START_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_113_R_ANG_FINAL_MIN_TRQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_114_R_ANG_FINAL_MAX_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_115_R_ANG_PEAK_MIN_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_116_R_ANG_PEAK_MAX_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_117_R_ANG_FINAL_MIN_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_118_R_ANG_TARGET_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_119_R_ANG_FINAL_MAX_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_120_R_ANG_SPEED.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_121_R_ANG_SLOPE.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_122_F_MON_SEL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_123_F_MON_START_MIN_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_124_F_MON_START_MAX_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_125_F_MON_END_MIN_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_126_F_MON_END_MAX_TORQUE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_127_F_MON_START_ANGLE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_128_F_MON_END_ANGLE.ToString("X4")

                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_129_STAT_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_130_STAT_SUBGROUP_SIZE.ToString("X4")
                        ' CH01_131 and the four CH38 easy-pulse words share the version-3 gate in
                        ' two separate If blocks. Together they follow CH01_130, as word indexes
                        ' 131 to 135 in the current layout.
                        If ExportVer = 0 Or ExportVer >= 3 Then
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_131_SEAT_SPEED_CONTROL_SLOPE.ToString("X4")
                        End If
                        If ExportVer = 0 Or ExportVer >= 3 Then
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_MODE.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_SOCKET_LENGTH.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_JOINT.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH38_EASY_PULSE_OUTPUT_ADJUST.ToString("X4")
                        End If

                        If ExportVer = 0 Or ExportVer >= 4 Then
                            ' CH01_132 is word index 136 in every layout that includes it, and it
                            ' is the last word of a version-4 export.
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_132_END_PULSE_LEVEL.ToString("X4")
                        End If
                        If ExportVer = 0 Or ExportVer >= 5 Then
                            ' These two take word indexes 137 and 138 and end a version-5 export.
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_133_UNDER_TARGET_TORQUE.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_134_RELEASE_START_TRIGGER.ToString("X4")
                        End If
                        ' The P14 target fields and CH01_138 below are written only for ExportVer
                        ' 0, never for any older export.
                        If ExportVer = 0 Then
                            ' The three P14 words take indexes 139 to 141. CH01_138 below takes
                            ' index 142, the last word of the current layout.
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_2_TARGET_TR.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_3_TARGET_TR2.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).P14_4_TARGET_TR_FILTER_ANG.ToString("X4")
                        End If
                        If ExportVer = 0 Then
                            WkStr = WkStr & Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_138_LOGGER_PROHIBIT_DATA_OUT.ToString("X4")
                        End If
                        ' Record length in words: 143 for ExportVer 0, 139 for version 5 and
                        ' above, 137 for version 4, 136 for version 3 and 130 below that. That is
                        ' 572 hex characters in the current layout.
                        WriteIniString("PROGRAM" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Next
                    ' The multi-channel records come from MuChPara, a table separate from ProgPara
                    ' but indexed by the same channel number k. Each spindle writes 99 of them
                    ' under MULTICHn.
                    HeaderStr = ReadIniString("MULTICH", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    LenStr = ReadIniString("MULTICH", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    For kLoop = 0 To 98
                        DecStr = "CH_NUM" & (kLoop + 1).ToString
                        ' The CH_NUMn value in MULTICHn comes from ProgPara.CH(k).No, the same
                        ' number written in PROGRAMn, and not from MuChPara.
                        WriteIniString("MULTICH" & (iLoop + 1).ToString, DecStr, CStr(Pro.Spindle(iLoop).ProgPara.CH(kLoop).No), Pro.iniFile.FILE_FILEDIRECTORY)

                        WkStr = ""

                        ' iChannel is stored inverted: 0 is written as 0001 and 1 as 0000.
                        WkStr = WkStr & (1 - Pro.Spindle(iLoop).MuChPara(kLoop).iChannel).ToString("X4")
                        ' Eight stage channels follow the inverted flag, as words 1 to 8 of the
                        ' record.
                        For jLoop = 0 To 7
                            WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iStageCh(jLoop).ToString("X4")
                        Next

                        WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iBatCount.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iBatCountMethod.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iBatSize.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iToolLock.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iStageStop.ToString("X4")
                        ' iResult holds nine words, indexes 0 to 8. That is one more than the
                        ' eight stage channels before it and the eight stage torques after it.
                        For jLoop = 0 To 8
                            WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iResult(jLoop).ToString("X4")
                        Next
                        For jLoop = 0 To 7
                            WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iStageTrq(jLoop).ToString("X4")
                        Next

                        WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iDataOut.ToString("X4")
                        ' iLoggerProhibitDataOut is written for every ExportVer. CH01_138 in the
                        ' PROGRAM record, by contrast, appears only in the current layout.
                        WkStr = WkStr & Pro.Spindle(iLoop).MuChPara(kLoop).iLoggerProhibitDataOut.ToString("X4")
                        ' The data key reuses DecStr, which still holds "CH_NUMn" from above. The
                        ' multi-channel record for channel 5 is therefore keyed SEG#CH_NUM5, with
                        ' SEG read from AddressDEF.ini, and not by an address. The record is 33
                        ' words (1 + 8 + 5 + 9 + 8 + 2), which is 132 hex characters.
                        WriteIniString("MULTICH" & (iLoop + 1).ToString, HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Next
                Next

                ' Channel and job bitmaps, job data, channel and job names, ID areas and result
                ' allocations are written from spindle 1 only. They go under section names with no
                ' spindle number. The same holds for trace jobs, the trace monitor, PFCS and
                ' socket-tray data further down.
                iLoop = 0
                HeaderStr = ReadIniString("CHANNELBITMAP", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                ' CHANNEL_BITMAP supplies the address half of the section's single key,
                ' SEG#address. The whole bitmap goes out as one value under that key.
                DecStr = ReadIniString("CHANNELBITMAP", "CHANNEL_BITMAP", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")

                bitstr = ""
                For kLoop = 0 To 98
                    ' Flags are appended in channel order with no separator. Each must render as a
                    ' single character, or the 16-character slices below no longer line up with
                    ' channel boundaries.
                    bitstr = bitstr & Pro.Spindle(iLoop).ChUse(kLoop).ToString
                Next
                ' Pads the 99 flags to whole 16-bit words. 99 mod 16 is 3, so 13 zeros are added,
                ' giving 112 characters, seven words and 28 hex digits. The formula always adds at
                ' least one zero, so a flag count that is a multiple of 16 would gain a full extra
                ' zero word.
                bitstr = bitstr & New String("0", (16 - (bitstr.Length Mod 16)))

                WkStr = ""
                ' For 99 flags padded to 112 characters, this loop runs seven times, once per
                ' word.
                For kLoop = 0 To (bitstr.Length \ 16) - 1
                    bitstr2 = bitstr.Substring(kLoop * 16, 16)
                    ' Each flag must be "0" or "1", or the base-2 parse throws and the save is
                    ' rolled back. Channel 1 is the most significant bit of the first word, so a
                    ' project using only channel 1 writes 8000 first.
                    tmpbit = Convert.ToUInt16(bitstr2, 2)
                    WkStr = WkStr & tmpbit.ToString("X4")
                Next
                WriteIniString("CHANNELBITMAP", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)


                iLoop = 0
                'Channnel
                HeaderStr = ReadIniString("JOBBITMAP", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                ' The job bitmap is built like the channel bitmap, with JobUse in place of ChUse,
                ' and gives the same seven-word, 28-character result.
                DecStr = ReadIniString("JOBBITMAP", "JOB_BITMAP", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")

                bitstr = ""
                For kLoop = 0 To 98
                    bitstr = bitstr & Pro.Spindle(iLoop).JobUse(kLoop).ToString
                Next
                bitstr = bitstr & New String("0", (16 - (bitstr.Length Mod 16)))

                WkStr = ""
                For kLoop = 0 To (bitstr.Length \ 16) - 1
                    bitstr2 = bitstr.Substring(kLoop * 16, 16)
                    tmpbit = Convert.ToUInt16(bitstr2, 2)
                    WkStr = WkStr & tmpbit.ToString("X4")
                Next
                WriteIniString("JOBBITMAP", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)


                iLoop = 0
                ' The JOB section holds spindle 1's jobs only. Each job writes a JOB_NOn key and
                ' two address keys, one for its header and one for its step list.
                HeaderStr = ReadIniString("JOB", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                LenStr = ReadIniString("JOB", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                For kLoop = 0 To 98
                    DecStr = "JOB_NO" & (kLoop + 1).ToString
                    WriteIniString("JOB", DecStr, CStr(Pro.Spindle(iLoop).JobPara.Job(kLoop).No), Pro.iniFile.FILE_FILEDIRECTORY)

                    ' The header base is re-read for each job. For example, base 1000 and LEN 0040
                    ' put job 3 (k = 2) at 1000 + 2 × 0040 = 1080.
                    DecStr = ReadIniString("JOB", "JOB01_START_WAIT_TIME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    TmpLong = Convert.ToInt32(DecStr, 16)
                    TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                    ' Job k uses the JOB01 address plus k times the JOB LEN, both for its header
                    ' and for its step list.
                    DecStr = TmpLong.ToString("X4")
                    WkStr = ""
                    ' The job header is eight words, 32 hex characters, running from start wait
                    ' time to tool locked.
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_START_WAIT_TIME.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_JOB_END_TIME.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_COUNT_METHOD.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_LINE_CONTROL_SELECT.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_REPEAT_JOB.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_TOOL_LOOSING.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_STEP_CONTINUE.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_TOOL_LOCKED.ToString("X4")
                    WriteIniString("JOB", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    ' The step list has its own base, JOB01_STEP01_CH_BATCH_SIZE, and advances by
                    ' the same job LEN as the header.
                    DecStr = ReadIniString("JOB", "JOB01_STEP01_CH_BATCH_SIZE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    TmpLong = Convert.ToInt32(DecStr, 16)
                    TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                    DecStr = TmpLong.ToString("X4")
                    WkStr = ""
                    For jLoop = 0 To 29
                        ' Each step is two bytes, channel then batch size, each as two hex digits,
                        ' so 30 steps make 120 characters. A value above FF comes out longer and
                        ' shifts the later steps.
                        WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_CH.ToString("X2")
                        WkStr = WkStr & Pro.Spindle(iLoop).JobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_BATCH_SIZE.ToString("X2")
                    Next
                    WriteIniString("JOB", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                Next

                iLoop = 0
                ' The roles are swapped here: DecStr holds the LEN and WkStr the computed address.
                ' In the PROGRAM loop it was the other way round.
                HeaderStr = ReadIniString("CHANNELNAME", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("CHANNELNAME", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                For kLoop = 0 To 98
                    WkStr = ReadIniString("CHANNELNAME", "CH01_CHANNEL_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    TmpLong = Convert.ToInt32(WkStr, 16)
                    TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
                    WkStr = TmpLong.ToString("X4")
                    ' Channel names are written as stored at CH01_CHANNEL_NAME plus k times LEN,
                    ' where DecStr holds LEN. They come from spindle 1's channels.
                    WriteIniString("CHANNELNAME", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).ProgPara.CH(kLoop).CH01_CHANNEL_NAME, Pro.iniFile.FILE_FILEDIRECTORY)
                Next

                iLoop = 0
                HeaderStr = ReadIniString("JOBNAME", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("JOBNAME", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                For kLoop = 0 To 98
                    WkStr = ReadIniString("JOBNAME", "JOB01_JOB_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    TmpLong = Convert.ToInt32(WkStr, 16)
                    TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
                    WkStr = TmpLong.ToString("X4")
                    ' Job names, like channel names, are written without quotes. ID texts and
                    ' socket names, by contrast, are wrapped in double quotes.
                    WriteIniString("JOBNAME", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).JobPara.Job(kLoop).JOB01_JOB_NAME, Pro.iniFile.FILE_FILEDIRECTORY)
                Next

                iLoop = 0
                HeaderStr = ReadIniString("AREAID", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                LenStr = ReadIniString("AREAID", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                ' The first 100 areas (0 to 99) use the ID_AREA1 addresses. The ID text is wrapped
                ' in double quotes, and the job, channel and multi-channel numbers share one
                ' three-word key.
                For kLoop = 0 To 99
                    ' Each area writes two keys: its quoted ID text at ID_AREA1_ID + k × LEN and
                    ' its three-word number record at ID_AREA1_JOB + k × LEN. Both bases advance
                    ' by the same AREAID LEN.
                    DecStr = ReadIniString("AREAID", "ID_AREA1_ID", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    TmpLong = Convert.ToInt32(DecStr, 16)
                    TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                    DecStr = TmpLong.ToString("X4")
                    ' An ID of AB12 is passed to WriteIniString as "AB12", with the quote
                    ' characters included, and an empty ID becomes two quote characters.
                    WriteIniString("AREAID", HeaderStr & "#" & DecStr, """" & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_ID & """", Pro.iniFile.FILE_FILEDIRECTORY)
                    DecStr = ReadIniString("AREAID", "ID_AREA1_JOB", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    TmpLong = Convert.ToInt32(DecStr, 16)
                    TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                    DecStr = TmpLong.ToString("X4")
                    WkStr = ""
                    ' The three numbers form a 12-character value. Job 2, channel 5 and
                    ' multi-channel 0 give 000200050000.
                    WkStr = WkStr & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_JOB.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_CHANNEL.ToString("X4")
                    WkStr = WkStr & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_MULTI_CHANNEL.ToString("X4")
                    WriteIniString("AREAID", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                Next
                ' Setting the count to 0 first means that if CheckID500 leaves it unchanged, the
                ' loop runs from 100 to -1 and writes nothing.
                gakannkaisuu = 0
                ' CheckID500 decides whether the extra ID areas are written and is expected to
                ' return the area count in gakannkaisuu. iLoop is 0 here, so only spindle 1 is
                ' checked.
                bolID500 = ModelProcess_IDAreaAssign.CheckID500(Pro, iLoop, gakannkaisuu)
                If bolID500 Then
                    ' Areas from index 100 up to gakannkaisuu - 1 go to the ID_AREA2 addresses,
                    ' counted again from zero. With gakannkaisuu = 150, areas 100 to 149 use the
                    ' ID_AREA2 base plus 0 to 49 times LEN. If gakannkaisuu is 100 or less, the
                    ' loop writes nothing. The stride is the AREAID LEN read above.
                    For kLoop = 100 To gakannkaisuu - 1
                        ' The ID_AREA2 bases are read again on each pass. Areas from index 100 on
                        ' still use the ID_AREA1_* field names in IDInfoArea but are written to
                        ' ID_AREA2 addresses.
                        DecStr = ReadIniString("AREAID", "ID_AREA2_ID", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(DecStr, 16)
                        TmpLong = TmpLong + (kLoop - 100) * Convert.ToInt32(LenStr, 16)
                        DecStr = TmpLong.ToString("X4")
                        WriteIniString("AREAID", HeaderStr & "#" & DecStr, """" & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_ID & """", Pro.iniFile.FILE_FILEDIRECTORY)
                        DecStr = ReadIniString("AREAID", "ID_AREA2_JOB", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(DecStr, 16)
                        TmpLong = TmpLong + (kLoop - 100) * Convert.ToInt32(LenStr, 16)
                        DecStr = TmpLong.ToString("X4")
                        WkStr = ""
                        WkStr = WkStr & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_JOB.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_CHANNEL.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).IdInfo.IDInfoArea(kLoop).ID_AREA1_MULTI_CHANNEL.ToString("X4")
                        WriteIniString("AREAID", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Next
                End If
                ' The I/O allocation tables are written for every spindle, unlike the bitmaps,
                ' jobs, names and ID areas above, which come from spindle 1 only.
                For iLoop = 0 To Pro.SpindleCnt - 1

                    HeaderStr = ReadIniString("IOALLOCCNTIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ReadIniString("IOALLOCCNTIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' WkStr holds the table's first-entry address, which becomes the key suffix.
                    ' The whole table is written as one value under that single key.
                    WkStr = ReadIniString("IOALLOCCNTIN", "IO_ALLOCATION_CNTIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' DecStr is cleared here and then collects the sixteen allocation words, 64
                    ' hex characters in all.
                    DecStr = ""
                    For kLoop = 0 To 15
                        DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_CNTIN01(kLoop).ToString("X4")
                    Next
                    ' Spindle 1 writes SEG#ADDR, and each later spindle prefixes its number as two
                    ' digits, so spindle 3 writes 03#SEG#ADDR. This value holds 16 words. The
                    ' other tables hold 16, 4, 2, 16 and 16 words, and the TCU tables 6, 6, 24,
                    ' 24, 3 and 3.
                    If iLoop = 0 Then
                        WriteIniString("IOALLOCCNTIN", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("IOALLOCCNTIN", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    HeaderStr = ReadIniString("IOALLOCCNTOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ReadIniString("IOALLOCCNTOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WkStr = ReadIniString("IOALLOCCNTOUT", "IO_ALLOCATION_CNTOUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ""
                    For kLoop = 0 To 15
                        DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_CNTOUT01(kLoop).ToString("X4")
                    Next
                    If iLoop = 0 Then
                        WriteIniString("IOALLOCCNTOUT", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("IOALLOCCNTOUT", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    ' The external input table has four words, 16 hex characters.
                    HeaderStr = ReadIniString("IOALLOCEXIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ReadIniString("IOALLOCEXIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WkStr = ReadIniString("IOALLOCEXIN", "IO_ALLOCATION_EXIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ""
                    For kLoop = 0 To 3
                        DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_EXIN01(kLoop).ToString("X4")
                    Next
                    If iLoop = 0 Then
                        WriteIniString("IOALLOCEXIN", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("IOALLOCEXIN", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    HeaderStr = ReadIniString("IOALLOCEXOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ReadIniString("IOALLOCEXOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' The external output table is keyed by the IO_ALLOCATION_RY01 entry and holds
                    ' two words.
                    WkStr = ReadIniString("IOALLOCEXOUT", "IO_ALLOCATION_RY01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ""
                    For kLoop = 0 To 1
                        DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RY01(kLoop).ToString("X4")
                    Next
                    If iLoop = 0 Then
                        WriteIniString("IOALLOCEXOUT", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("IOALLOCEXOUT", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    HeaderStr = ReadIniString("IOALLOCRMIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ReadIniString("IOALLOCRMIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WkStr = ReadIniString("IOALLOCRMIN", "IO_ALLOCATION_RMIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ""
                    For kLoop = 0 To 15
                        DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RMIN01(kLoop).ToString("X4")
                    Next
                    If iLoop = 0 Then
                        WriteIniString("IOALLOCRMIN", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("IOALLOCRMIN", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If

                    HeaderStr = ReadIniString("IOALLOCRMOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ReadIniString("IOALLOCRMOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    WkStr = ReadIniString("IOALLOCRMOUT", "IO_ALLOCATION_RMOUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ""
                    For kLoop = 0 To 15
                        DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_RMOUT01(kLoop).ToString("X4")
                    Next
                    If iLoop = 0 Then
                        WriteIniString("IOALLOCRMOUT", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Else
                        WriteIniString("IOALLOCRMOUT", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    End If
                    ' TCU I/O allocations exist only in the current layout and in export version 4
                    ' and above.
                    If ExportVer = 0 Or ExportVer >= 4 Then

                        ' The six TCU tables follow the same single-key pattern, including the
                        ' two-digit spindle prefix for spindles 2 and up. They are absent from the
                        ' file in exports below version 4.
                        HeaderStr = ReadIniString("TCUIOALLOCCNTIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ReadIniString("TCUIOALLOCCNTIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = ReadIniString("TCuIOALLOCCNTIN", "IO_ALLOCATION_TCU_IN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ""
                        For kLoop = 0 To 5
                            DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_IN01(kLoop).ToString("X4")
                        Next
                        If iLoop = 0 Then
                            WriteIniString("TCUIOALLOCCNTIN", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        Else
                            WriteIniString("TCUIOALLOCCNTIN", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        End If

                        HeaderStr = ReadIniString("TCUIOALLOCCNTOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ReadIniString("TCUIOALLOCCNTOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = ReadIniString("TCUIOALLOCCNTOUT", "IO_ALLOCATION_TCU_OUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ""
                        For kLoop = 0 To 5
                            DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_OUT01(kLoop).ToString("X4")
                        Next
                        If iLoop = 0 Then
                            WriteIniString("TCUIOALLOCCNTOUT", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        Else
                            WriteIniString("TCUIOALLOCCNTOUT", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        End If

                        HeaderStr = ReadIniString("TCUIOALLOCEXIN", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ReadIniString("TCUIOALLOCEXIN", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = ReadIniString("TCUIOALLOCEXIN", "IO_ALLOCATION_TCU_EXIN01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ""
                        ' The TCU extended input and output tables are the largest, at 24 words or
                        ' 96 hex characters each.
                        For kLoop = 0 To 23
                            DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_EXIN01(kLoop).ToString("X4")
                        Next
                        If iLoop = 0 Then
                            WriteIniString("TCUIOALLOCEXIN", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        Else
                            WriteIniString("TCUIOALLOCEXIN", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        End If

                        HeaderStr = ReadIniString("TCUIOALLOCEXOUT", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ReadIniString("TCUIOALLOCEXOUT", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = ReadIniString("TCUIOALLOCEXOUT", "IO_ALLOCATION_TCU_EXOUT01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ""
                        For kLoop = 0 To 23
                            DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_EXOUT01(kLoop).ToString("X4")
                        Next
                        If iLoop = 0 Then
                            WriteIniString("TCUIOALLOCEXOUT", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        Else
                            WriteIniString("TCUIOALLOCEXOUT", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        End If

                        HeaderStr = ReadIniString("TCUIOALLOCSW", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ReadIniString("TCUIOALLOCSW", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = ReadIniString("TCUIOALLOCSW", "IO_ALLOCATION_TCU_SW1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ""
                        ' The TCU switch and LED tables hold three words each, 12 hex characters.
                        For kLoop = 0 To 2
                            DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_SW1(kLoop).ToString("X4")
                        Next
                        If iLoop = 0 Then
                            WriteIniString("TCUIOALLOCSW", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        Else
                            WriteIniString("TCUIOALLOCSW", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        End If

                        HeaderStr = ReadIniString("TCUIOALLOCLED", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ReadIniString("TCUIOALLOCLED", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        WkStr = ReadIniString("TCUIOALLOCLED", "IO_ALLOCATION_TCU_LED1", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        DecStr = ""
                        For kLoop = 0 To 2
                            DecStr = DecStr & Pro.Spindle(iLoop).IOAssign.IO_ALLOCATION_TCU_LED1(kLoop).ToString("X4")
                        Next
                        If iLoop = 0 Then
                            WriteIniString("TCUIOALLOCLED", HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        Else
                            WriteIniString("TCUIOALLOCLED", (iLoop + 1).ToString("00") & "#" & HeaderStr & "#" & WkStr, DecStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        End If
                    End If
                Next

                Dim BlkCnt As Integer
                Dim BlkCntNum As Integer
                Dim BufLen As Integer
                Dim BufLenNum As Integer

                ' BlkCnt sets the length of the DataA loops and BlkCntNum that of the IndexA
                ' loops. Both come from RESULTASSIGNCNTMAX, so the two lists in each RESULTASSIGN
                ' section always have the same number of words.
                BlkCnt = Pro.RESULTASSIGNCNTMAX
                BlkCntNum = Pro.RESULTASSIGNCNTMAX
                BufLen = BlkCnt
                BufLenNum = BlkCntNum
                ' Rounds the bit count up to whole 16-bit words. For example 40 becomes 48 (three
                ' words, 12 hex characters), while 48 stays 48. Only the bitmaps use this padded
                ' length; the DATAASSIGN and INDEXASSIGN lists write exactly RESULTASSIGNCNTMAX
                ' words.
                If BufLen Mod 16 <> 0 Then BufLen = BufLen + 16 - BufLen Mod 16
                If BufLenNum Mod 16 <> 0 Then BufLenNum = BufLenNum + 16 - BufLenNum Mod 16

                iLoop = 0
                ' This is the first of four result blocks. Each block writes an allocation bitmap
                ' under its own SEG#address, followed by DATAASSIGN and INDEXASSIGN lists in a
                ' RESULTASSIGN section.
                HeaderStr = ReadIniString("BLOCK0RESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("BLOCK0RESULTALLOCATION", "BLOCK0_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                ' The bitmap starts as all zeros at the padded length, so any item that no DataA
                ' entry names stays clear.
                bitstr = New String("0", BufLen)
                For kLoop = 0 To BlkCnt - 1
                    If (Pro.Spindle(iLoop).ResultAssign.DataA(kLoop) <> 0) Then
                        BitPos = Pro.Spindle(iLoop).ResultAssign.DataA(kLoop) - 1
                        ' Each nonzero DataA entry n is an item number that sets bit n - 1,
                        ' counted from the right end of the string. The last hex word holds items
                        ' 1 to 16 and the word before it items 17 to 32. With BufLen 48, n = 1
                        ' sets position 48 so the third word becomes 0001, and n = 20 sets
                        ' position 29 so the second word becomes 0008. A zero entry sets nothing
                        ' and duplicates set the same bit once. An n above BufLen gives a start
                        ' below 1, which makes Mid throw and rolls the save back.
                        Mid(bitstr, BufLen - BitPos, 1) = "1"
                    End If
                Next
                WkStr = ""
                ' The slices run from left to right, so the first word printed holds the highest
                ' item numbers. With BufLen 48, the first word covers items 33 to 48.
                For kLoop = 0 To (bitstr.Length \ 16) - 1
                    bitstr2 = bitstr.Substring(kLoop * 16, 16)
                    tmpbit = Convert.ToUInt16(bitstr2, 2)
                    WkStr = WkStr & tmpbit.ToString("X4")
                Next
                WriteIniString("BLOCK0RESULTALLOCATION", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_DATAASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCnt - 1
                    ' DATAASSIGN lists every DataA entry as one word, zeros included, so it has
                    ' exactly RESULTASSIGNCNTMAX words.
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign.DataA(kLoop).ToString("X4")
                Next
                DecStr = "DATAASSIGN"
                ' These lists use plain key names, DATAASSIGN and INDEXASSIGN, with no SEG or
                ' address. They go to sections RESULTASSIGN, RESULTASSIGN2, RESULTASSIGN3 and
                ' RESULTASSIGN4.
                WriteIniString("RESULTASSIGN", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_INDEXASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCntNum - 1
                    ' IndexA is written word for word in the same way, with no bitmap of its own.
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign.IndexA(kLoop).ToString("X4")
                Next
                DecStr = "INDEXASSIGN"
                WriteIniString("RESULTASSIGN", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                iLoop = 0
                ' The same bitmap and list pair is repeated for ResultAssign2, 3 and 4 under their
                ' own sections. All of them use the BufLen computed from RESULTASSIGNCNTMAX.
                HeaderStr = ReadIniString("BLOCK5FASRESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                ' ResultAssign2's bitmap goes under BLOCK5FASRESULTALLOCATION, and its lists under
                ' RESULTASSIGN2. The bit rule is the same as for block 0.
                DecStr = ReadIniString("BLOCK5FASRESULTALLOCATION", "BLOCK5FAS_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                bitstr = New String("0", BufLen)
                For kLoop = 0 To BlkCnt - 1
                    If (Pro.Spindle(iLoop).ResultAssign2.DataA(kLoop) <> 0) Then
                        BitPos = Pro.Spindle(iLoop).ResultAssign2.DataA(kLoop) - 1
                        Mid(bitstr, BufLen - BitPos, 1) = "1"
                    End If
                Next
                WkStr = ""
                For kLoop = 0 To (bitstr.Length \ 16) - 1
                    bitstr2 = bitstr.Substring(kLoop * 16, 16)
                    tmpbit = Convert.ToUInt16(bitstr2, 2)
                    WkStr = WkStr & tmpbit.ToString("X4")
                Next
                WriteIniString("BLOCK5FASRESULTALLOCATION", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_DATAASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCnt - 1
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign2.DataA(kLoop).ToString("X4")
                Next
                DecStr = "DATAASSIGN"
                WriteIniString("RESULTASSIGN2", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_INDEXASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCntNum - 1
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign2.IndexA(kLoop).ToString("X4")
                Next
                DecStr = "INDEXASSIGN"
                WriteIniString("RESULTASSIGN2", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                iLoop = 0
                ' ResultAssign3 pairs with BLOCK5TRQRESULTALLOCATION and RESULTASSIGN3.
                HeaderStr = ReadIniString("BLOCK5TRQRESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("BLOCK5TRQRESULTALLOCATION", "BLOCK5TRQ_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                bitstr = New String("0", BufLen)
                For kLoop = 0 To BlkCnt - 1
                    If (Pro.Spindle(iLoop).ResultAssign3.DataA(kLoop) <> 0) Then
                        BitPos = Pro.Spindle(iLoop).ResultAssign3.DataA(kLoop) - 1
                        Mid(bitstr, BufLen - BitPos, 1) = "1"
                    End If
                Next
                WkStr = ""
                For kLoop = 0 To (bitstr.Length \ 16) - 1
                    bitstr2 = bitstr.Substring(kLoop * 16, 16)
                    tmpbit = Convert.ToUInt16(bitstr2, 2)
                    WkStr = WkStr & tmpbit.ToString("X4")
                Next
                WriteIniString("BLOCK5TRQRESULTALLOCATION", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_DATAASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCnt - 1
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign3.DataA(kLoop).ToString("X4")
                Next
                DecStr = "DATAASSIGN"
                WriteIniString("RESULTASSIGN3", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_INDEXASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCntNum - 1
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign3.IndexA(kLoop).ToString("X4")
                Next
                DecStr = "INDEXASSIGN"
                WriteIniString("RESULTASSIGN3", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                iLoop = 0
                ' ResultAssign4 pairs with BLOCK5TRQHISTRESULTALLOCATION and RESULTASSIGN4, the
                ' last of the four result blocks.
                HeaderStr = ReadIniString("BLOCK5TRQHISTRESULTALLOCATION", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                DecStr = ReadIniString("BLOCK5TRQHISTRESULTALLOCATION", "BLOCK5TRQHIST_RESULT_ALLOCATION", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                bitstr = New String("0", BufLen)
                For kLoop = 0 To BlkCnt - 1
                    If (Pro.Spindle(iLoop).ResultAssign4.DataA(kLoop) <> 0) Then
                        BitPos = Pro.Spindle(iLoop).ResultAssign4.DataA(kLoop) - 1
                        Mid(bitstr, BufLen - BitPos, 1) = "1"
                    End If
                Next
                WkStr = ""
                For kLoop = 0 To (bitstr.Length \ 16) - 1
                    bitstr2 = bitstr.Substring(kLoop * 16, 16)
                    tmpbit = Convert.ToUInt16(bitstr2, 2)
                    WkStr = WkStr & tmpbit.ToString("X4")
                Next
                WriteIniString("BLOCK5TRQHISTRESULTALLOCATION", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_DATAASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCnt - 1
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign4.DataA(kLoop).ToString("X4")
                Next
                DecStr = "DATAASSIGN"
                WriteIniString("RESULTASSIGN4", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'result_TABLE_INDEXASSIGN
                iLoop = 0
                WkStr = ""
                For kLoop = 0 To BlkCntNum - 1
                    WkStr = WkStr & Pro.Spindle(iLoop).ResultAssign4.IndexA(kLoop).ToString("X4")
                Next
                DecStr = "INDEXASSIGN"
                WriteIniString("RESULTASSIGN4", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                'fieldbus
                For iLoop = 0 To Pro.SpindleCnt - 1
                    ' WkStr restarts empty for each spindle, so one spindle's bitmap never carries
                    ' over into the next key.
                    WkStr = ""
                    ' Each fieldbus entry is printed with X8, at least eight hex digits. All 1008
                    ' entries per direction are written for every spindle, used or not, so both
                    ' bitmap arrays must hold at least 1008 entries.
                    For kLoop = 0 To 1007
                        WkStr = WkStr & Pro.Spindle(iLoop).FieldbusIOAssign.FIELDBUS_INPUT_BITMAP(kLoop).ToString("X8")
                    Next
                    ' Fieldbus bitmaps hold 1008 entries of eight hex digits, 8064 characters per
                    ' key. Spindle 1 uses DATAASSIGN, and spindle n from 2 on prefixes n as two
                    ' digits, e.g. 02#DATAASSIGN.
                    If iLoop = 0 Then
                        DecStr = "DATAASSIGN"
                    Else
                        DecStr = (iLoop + 1).ToString("00") & "#" & "DATAASSIGN"
                    End If
                    WriteIniString("FIELDBUSINPUTBITMAPLIST", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    WkStr = ""
                    For kLoop = 0 To 1007
                        WkStr = WkStr & Pro.Spindle(iLoop).FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP(kLoop).ToString("X8")
                    Next
                    If iLoop = 0 Then
                        DecStr = "DATAASSIGN"
                    Else
                        DecStr = (iLoop + 1).ToString("00") & "#" & "DATAASSIGN"
                    End If
                    WriteIniString("FIELDBUSOUTPUTBITMAPLIST", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                Next

                'PLC_Timer
                For iLoop = 0 To Pro.SpindleCnt - 1
                    ' The timer string is rebuilt from empty for each spindle before the For Each
                    ' appends its values.
                    WkStr = ""
                    ' TmpLong is reused as the loop variable, and each timer value is written as
                    ' at least four hex digits.
                    For Each TmpLong In Pro.Spindle(iLoop).PlcData.PlcTimerSetVal
                        WkStr = WkStr & TmpLong.ToString("X4")
                    Next
                    ' The empty Then branch keeps the full timer string for the current layout and
                    ' for version 4 and above. Only the Else branch trims it.
                    If ExportVer = 0 Or ExportVer >= 4 Then
                    Else
                        ' Older exports keep only the first 40 hex characters, which are the first
                        ' ten timer values. With fewer than ten values Substring throws and the
                        ' save is rolled back.
                        WkStr = WkStr.Substring(0, 40)
                    End If
                    ' Timer keys follow the same prefix rule: EMF38#0000 for spindle 1 and
                    ' 02#EMF38#0000 for spindle 2.
                    If iLoop = 0 Then
                        DecStr = "EMF38" & "#" & "0000"
                    Else
                        DecStr = (iLoop + 1).ToString("00") & "#" & "EMF38" & "#" & "0000"
                    End If

                    WriteIniString("PLC_TIMER", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    ' TmpNo restarts at 16, which is 0010 hex, for each spindle's comment list.
                    TmpNo = 16
                    ' WkStr is reused as the loop variable, so each comment text is written
                    ' exactly as stored.
                    For Each WkStr In Pro.Spindle(iLoop).PlcData.PlcComment
                        If ExportVer = 0 Or ExportVer >= 4 Then
                        Else
                            ' Older exports leave out comments whose first four characters fall in
                            ' these ranges. The tests compare strings, which matches numeric order
                            ' only for four-digit upper-case hex prefixes. In these exports every
                            ' comment needs at least four characters, or Substring throws and the
                            ' save is rolled back.
                            If ((WkStr.Substring(0, 4) >= "11A0") And (WkStr.Substring(0, 4) <= "11C7")) Then
                                Continue For
                            End If
                            If ((WkStr.Substring(0, 4) >= "0400") And (WkStr.Substring(0, 4) <= "0427")) Then
                                Continue For
                            End If
                            If ((WkStr.Substring(0, 4) >= "110A") And (WkStr.Substring(0, 4) <= "110F")) Then
                                Continue For
                            End If
                        End If

                        If iLoop = 0 Then
                            ' With n comments written, the last one goes to 0010 + (n - 1) × 0020
                            ' hex. Ten comments end at EMF38#0130.
                            DecStr = "EMF38" & "#" & TmpNo.ToString("X4")
                        Else
                            DecStr = (iLoop + 1).ToString("00") & "#" & "EMF38" & "#" & TmpNo.ToString("X4")
                        End If
                        WriteIniString("PLC_COMMENT", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        ' Comment keys start at 0010 and step by 0020 hex, so the first comment
                        ' goes to EMF38#0010 and the second to EMF38#0030. A skipped comment uses
                        ' up no address, so in an older export the later comments move to lower
                        ' addresses.
                        TmpNo = TmpNo + 32
                    Next
                    ' TmpNo restarts at 8192 (2000 hex) for the ladder lines. Comment and ladder
                    ' keys share the EMF38 prefix but start from different addresses.
                    TmpNo = 8192
                    For Each WkStr In Pro.Spindle(iLoop).PlcData.PlcLadderImage
                        If iLoop = 0 Then
                            DecStr = "EMF38" & "#" & TmpNo.ToString("X4")
                        Else
                            DecStr = (iLoop + 1).ToString("00") & "#" & "EMF38" & "#" & TmpNo.ToString("X4")
                        End If
                        ' Ten ladder lines end at EMF38#2168, which is 2000 + 9 × 28 hex.
                        WriteIniString("PLC_LADDER", DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        ' Ladder keys start at 2000 hex (8192) and step by 0028 hex (40), giving
                        ' EMF38#2000, EMF38#2028 and EMF38#2050. Ladder lines are not filtered by
                        ' ExportVer.
                        TmpNo = TmpNo + 40
                    Next
                Next

                ' Trace-job bitmap, jobs, names and coordinates exist only in the current layout
                ' and in export version 4 and above. The bitmap pads the same way as the channel
                ' bitmap.
                If ExportVer = 0 Or ExportVer >= 4 Then
                    iLoop = 0
                    HeaderStr = ReadIniString("TRACEJOBBITMAP", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    DecStr = ReadIniString("TRACEJOBBITMAP", "TRACEJOB_BITMAP", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")

                    bitstr = ""
                    For kLoop = 0 To 98
                        ' TraceJobUse supplies the 99 flags, taken from spindle 1 only.
                        bitstr = bitstr & Pro.Spindle(iLoop).TraceJobUse(kLoop).ToString
                    Next
                    bitstr = bitstr & New String("0", (16 - (bitstr.Length Mod 16)))

                    WkStr = ""
                    For kLoop = 0 To (bitstr.Length \ 16) - 1
                        bitstr2 = bitstr.Substring(kLoop * 16, 16)
                        tmpbit = Convert.ToUInt16(bitstr2, 2)
                        WkStr = WkStr & tmpbit.ToString("X4")
                    Next
                    WriteIniString("TRACEJOBBITMAP", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    iLoop = 0
                    'Channnel
                    HeaderStr = ReadIniString("TRACEJOB", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    LenStr = ReadIniString("TRACEJOB", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    For kLoop = 0 To 98
                        ' The TRACEJOB_NOn keys hold each trace job's No in decimal, with n
                        ' running from 1 to 99.
                        DecStr = "TRACEJOB_NO" & (kLoop + 1).ToString
                        WriteIniString("TRACEJOB", DecStr, CStr(Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).No), Pro.iniFile.FILE_FILEDIRECTORY)

                        ' The header base is read from the entry named TRACEJOB01_SEAQUENCE,
                        ' spelled this way, and advances by the TRACEJOB LEN.
                        DecStr = ReadIniString("TRACEJOB", "TRACEJOB01_SEAQUENCE", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(DecStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                        DecStr = TmpLong.ToString("X4")
                        WkStr = ""
                        ' The trace-job header is ten words, 40 hex characters. The sequence comes
                        ' first, then seven of the ordinary job's fields (step continue is not
                        ' among them), then end position and position monitor.
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_SEAQUENCE.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_START_WAIT_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_JOB_END_TIME.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_COUNT_METHOD.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_LINE_CONTROL_SELECT.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_REPEAT_JOB.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_TOOL_LOOSING.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_TOOL_LOCKED.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_END_POSITION.ToString("X4")
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_POSITION_MONITOR.ToString("X4")

                        WriteIniString("TRACEJOB", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)


                        ' The step list has its own base, TRACEJOB01_STEP01_CH_NO, and advances by
                        ' the same LEN as the header.
                        DecStr = ReadIniString("TRACEJOB", "TRACEJOB01_STEP01_CH_NO", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(DecStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                        DecStr = TmpLong.ToString("X4")
                        WkStr = ""
                        ' Trace jobs have 63 steps of three words (channel and two tolerances),
                        ' 756 hex characters per job. The coordinate records below use the same 63
                        ' × 3 layout for X, Y and Z.
                        For jLoop = 0 To 62
                            ' Each step is written as channel, tolerance 1 and tolerance 2 in that
                            ' order, so step s starts at hex character 12s of the value.
                            WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_CH.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_TOLERANCE1.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_TOLERANCE2.ToString("X4")
                        Next
                        WriteIniString("TRACEJOB", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    Next
                    iLoop = 0
                    HeaderStr = ReadIniString("TRACEJOBNAME", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' Trace-job names are written without quotes and step by the TRACEJOBNAME LEN,
                    ' in the same way as job names.
                    DecStr = ReadIniString("TRACEJOBNAME", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    For kLoop = 0 To 98
                        WkStr = ReadIniString("TRACEJOBNAME", "TRACEJOB01_JOB_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(WkStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
                        WkStr = TmpLong.ToString("X4")
                        WriteIniString("TRACEJOBNAME", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JOB01_JOB_NAME, Pro.iniFile.FILE_FILEDIRECTORY)
                    Next

                    iLoop = 0
                    HeaderStr = ReadIniString("TRACEJOBCOORDINATE", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' The coordinates use their own section and LEN, TRACEJOBCOORDINATE, not the
                    ' TRACEJOB stride.
                    LenStr = ReadIniString("TRACEJOBCOORDINATE", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")


                    For kLoop = 0 To 98
                        DecStr = ReadIniString("TRACEJOBCOORDINATE", "JOB01_STEP01_COORDINATE_X", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(DecStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(LenStr, 16)
                        DecStr = TmpLong.ToString("X4")

                        WkStr = ""
                        For jLoop = 0 To 62
                            ' X, Y and Z are interleaved per step, so step s's X word starts at
                            ' character 12s and its Z word at 12s + 8.
                            WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_XPOS.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_YPOS.ToString("X4")
                            WkStr = WkStr & Pro.Spindle(iLoop).TraceJobPara.Job(kLoop).JobStep(jLoop).JOB01_STEP01_ZPOS.ToString("X4")
                        Next
                        WriteIniString("TRACEJOBCOORDINATE", HeaderStr & "#" & DecStr, WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                    Next


                End If

                If ExportVer = 0 Or ExportVer >= 4 Then
                    iLoop = 0
                    ' PANELNUM is always 3, matching the three panel sections written below.
                    WkStr = (3).ToString
                    WriteIniString("TRACEFASTENMONITOR", "PANELNUM", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    WkStr = ""
                    ' Exactly 27 status entries are joined, so StatusColor must hold at least 27.
                    ' Any entries beyond that are not written.
                    For kLoop = 0 To 26
                        If kLoop > 0 Then
                            WkStr = WkStr & ","
                        End If
                        ' The 27 status colours, and the flash flags after them, are written as
                        ' decimal integers separated by commas.
                        WkStr = WkStr & CType(Pro.Spindle(iLoop).TraceFastenMonitorData.StatusColor(kLoop).Color, Integer).ToString
                    Next
                    WriteIniString("TRACEFASTENMONITOR", "FASTENSTATUSCOLOR", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    WkStr = ""
                    For kLoop = 0 To 26
                        If kLoop > 0 Then
                            WkStr = WkStr & ","
                        End If
                        ' If Flash is a Boolean, CType to Integer turns True into -1 and False
                        ' into 0, so the list reads like -1,0,0.
                        WkStr = WkStr & CType(Pro.Spindle(iLoop).TraceFastenMonitorData.StatusColor(kLoop).Flash, Integer).ToString
                    Next
                    WriteIniString("TRACEFASTENMONITOR", "FASTENSTATUSFLASH", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                    WkStr = ""
                    ' EORDATA takes as many entries as the array holds. An empty array writes an
                    ' empty value.
                    For kLoop = 0 To Pro.Spindle(iLoop).TraceFastenMonitorData.EorDispData.Length - 1
                        If kLoop > 0 Then
                            WkStr = WkStr & ","
                        End If
                        ' Each entry goes through CType to String and is joined with commas, with
                        ' no quoting or escaping.
                        WkStr = WkStr & CType(Pro.Spindle(iLoop).TraceFastenMonitorData.EorDispData(kLoop), String)
                    Next
                    WriteIniString("TRACEFASTENMONITOR", "EORDATA", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)


                    ' Three panel sections, TRACEFASTENMONITOR_PANEL1 to 3, are written from
                    ' spindle 1's PanelData(0) to PanelData(2).
                    For kLoop = 0 To 2
                        ' Disp goes through ToString; if it is a Boolean it is written as True or
                        ' False.
                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).Disp.ToString
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "DISP", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PanelName
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "PANELNAME", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)
                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePath
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "IMAGEPATH", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)


                        ' Points and sizes are written as "X,Y" or "Width,Height" in decimal, e.g.
                        ' 120,40.
                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePos.X.ToString & ","
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImagePos.Y.ToString
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "IMAGEPOS", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImageSize.Width.ToString & ","
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).ImageSize.Height.ToString
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "IMAGESIZE", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).JobJudgePos.X.ToString & ","
                        WkStr = WkStr & Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).JobJudgePos.Y.ToString
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "JOBJUDGEPOS", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        ' The start and end job numbers of the panel's assignment are written in
                        ' decimal.
                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).AssignStartJobNo.ToString
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "ASSIGNSTARTJOBNO", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).AssignEndJobNo.ToString
                        WriteIniString("TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString, "ASSIGNENDJOBNO", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                        ' HeaderStr now holds the section-name prefix for this panel's position
                        ' sections, and the position number is appended for each section.
                        HeaderStr = "TRACEFASTENMONITOR_PANEL" & (kLoop + 1).ToString & "_POSASSIGN"
                        ' All 99 positions are checked for each panel, so a single panel can
                        ' produce up to 99 sections.
                        For jLoop = 0 To 98
                            ' A position gets its own section only when both JobNo and StepNo are
                            ' above zero. The name joins panel and position, e.g.
                            ' TRACEFASTENMONITOR_PANEL2_POSASSIGN15. Because the file starts
                            ' empty, a position failing this test has no section at all.
                            If (Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).JobNo > 0) And (Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).StepNo > 0) Then

                                ' Inside a position section, ASSIGN, ASSIGNJOBNO and ASSIGNSTEPNO
                                ' are written in decimal. POINTPOS and EORPOS are written as X,Y
                                ' pairs.
                                WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).LayoutAssign.ToString
                                WriteIniString(HeaderStr & (jLoop + 1).ToString, "ASSIGN", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                                WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).PointLayoutPos.X.ToString & ","
                                WkStr = WkStr & Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).PointLayoutPos.Y.ToString
                                WriteIniString(HeaderStr & (jLoop + 1).ToString, "POINTPOS", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                                WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).EorLayoutPos.X.ToString & ","
                                WkStr = WkStr & Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).EorLayoutPos.Y.ToString
                                WriteIniString(HeaderStr & (jLoop + 1).ToString, "EORPOS", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                                WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).JobNo.ToString
                                WriteIniString(HeaderStr & (jLoop + 1).ToString, "ASSIGNJOBNO", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                                WkStr = Pro.Spindle(iLoop).TraceFastenMonitorData.PanelData(kLoop).PosData(jLoop).StepNo.ToString
                                WriteIniString(HeaderStr & (jLoop + 1).ToString, "ASSIGNSTEPNO", WkStr, Pro.iniFile.FILE_FILEDIRECTORY)

                            End If
                        Next
                    Next
                End If

                ' PFCS settings come from spindle 1 and are written only for controller types 1
                ' and above. DecStr holds the file path here, not an address. The machine ID is
                ' wrapped in double quotes.
                If Pro.ControllerType >= 1 Then
                    ' PFCS_SETTINGS holds plain decimal ToString values under literal key names,
                    ' with no SEG or address part.
                    HeaderStr = "PFCS_SETTINGS"
                    DecStr = Pro.iniFile.FILE_FILEDIRECTORY
                    With Pro.Spindle(0).PFCSSetupData
                        WriteIniString(HeaderStr, "PFCS_SELECT", .PFCS_SELECT.ToString, DecStr)
                        WriteIniString(HeaderStr, "EH2_PORT_NUMBER", .EH2_PORT_NUMBER.ToString, DecStr)
                        WriteIniString(HeaderStr, "MACHINE_ID_SELECT", .MACHINE_ID_SELECT.ToString, DecStr)
                        ' The destination IP is stored as four separate keys, one per octet.
                        WriteIniString(HeaderStr, "DESTINATION_IP_ADDRESS1", .DESTINATION_IP_ADDRESS1.ToString, DecStr)
                        WriteIniString(HeaderStr, "DESTINATION_IP_ADDRESS2", .DESTINATION_IP_ADDRESS2.ToString, DecStr)
                        WriteIniString(HeaderStr, "DESTINATION_IP_ADDRESS3", .DESTINATION_IP_ADDRESS3.ToString, DecStr)
                        WriteIniString(HeaderStr, "DESTINATION_IP_ADDRESS4", .DESTINATION_IP_ADDRESS4.ToString, DecStr)
                        WriteIniString(HeaderStr, "DESTINATION_PORT_NUMBER", .DESTINATION_PORT_NUMBER.ToString, DecStr)
                        WriteIniString(HeaderStr, "TIMEOUT_WAITING_FOR_ACK", .TIMEOUT_WAITING_FOR_ACK.ToString, DecStr)
                        WriteIniString(HeaderStr, "TIMEOUT_RECEIVED_ACK_FROM_PFCS", .TIMEOUT_RECEIVED_ACK_FROM_PFCS.ToString, DecStr)
                        WriteIniString(HeaderStr, "TIMEOUT_TIME_TO_CONNECT", .TIMEOUT_TIME_TO_CONNECT.ToString, DecStr)
                        WriteIniString(HeaderStr, "RETRY_RECEIVED_NAK", .RETRY_RECEIVED_NAK.ToString, DecStr)
                        WriteIniString(HeaderStr, "RETRY_TIME_OUT", .RETRY_TIME_OUT.ToString, DecStr)
                        WriteIniString(HeaderStr, "AVI_BARCODE_SELECT", .AVI_BARCODE_SELECT.ToString, DecStr)
                        WriteIniString(HeaderStr, "DEVICE_SELECT", .DEVICE_SELECT.ToString, DecStr)
                        WriteIniString(HeaderStr, "PFCS_MACHIN_ID", """" & .PFCS_MACHINE_ID.ToString & """", DecStr)
                    End With
                End If

                If Pro.ControllerType >= 1 Then
                    ' TOOLS_NET_SETTINGS follows the PFCS pattern and shares its controller-type
                    ' gate. Its values come from spindle 1's ToolsNetSetupData.
                    HeaderStr = "TOOLS_NET_SETTINGS"
                    DecStr = Pro.iniFile.FILE_FILEDIRECTORY
                    With Pro.Spindle(0).ToolsNetSetupData
                        WriteIniString(HeaderStr, "TOOLS_NET_SELECT", .ToolsNetSel.ToString, DecStr)
                        ' The Tools Net address is written as four octet keys again,
                        ' TOOLS_NET_IP_ADDRESS1 to 4.
                        WriteIniString(HeaderStr, "TOOLS_NET_IP_ADDRESS1", .ToolsNetIpAdd1.ToString, DecStr)
                        WriteIniString(HeaderStr, "TOOLS_NET_IP_ADDRESS2", .ToolsNetIpAdd2.ToString, DecStr)
                        WriteIniString(HeaderStr, "TOOLS_NET_IP_ADDRESS3", .ToolsNetIpAdd3.ToString, DecStr)
                        WriteIniString(HeaderStr, "TOOLS_NET_IP_ADDRESS4", .ToolsNetIpAdd4.ToString, DecStr)
                        WriteIniString(HeaderStr, "PIM_PORT_NUMBER", .PIMPortNumber.ToString, DecStr)
                        WriteIniString(HeaderStr, "TOOLS_NET_EH2_PORT_NUMBER", .EH2PortNumber.ToString, DecStr)
                        WriteIniString(HeaderStr, "SYSTEM_TYPE", .SystemType.ToString, DecStr)
                        WriteIniString(HeaderStr, "SYSTEM_NUMBER", .SystemNumber.ToString, DecStr)
                        WriteIniString(HeaderStr, "STATION_NUMBER", .StationNumber.ToString, DecStr)
                        WriteIniString(HeaderStr, "PIM_TIMEOUT", .PIMTimout.ToString, DecStr)
                        WriteIniString(HeaderStr, "PIM_ACK_WAIT_TIMEOUT", .PIMAckWaitTimout.ToString, DecStr)
                        WriteIniString(HeaderStr, "PIM_RETRY_TIMEOUT", .PIMRetryTimeout.ToString, DecStr)
                        WriteIniString(HeaderStr, "TOOLS_NET_KEEP_ALIVE", .PIMKeepAlive.ToString, DecStr)
                    End With
                End If

                If ExportVer = 0 Or ExportVer >= 4 Then
                    ' The socket-tray sections are written for the current layout and for export
                    ' version 4 and above. Every value in them comes from spindle 1.
                    HeaderStr = "SOCKETTRAY_INFO"
                    DecStr = Pro.iniFile.FILE_FILEDIRECTORY
                    ' There are twelve trays, with keys numbered 1 to 12 in decimal. Type, serial
                    ' number and software version are written as stored.
                    For kLoop = 0 To 11
                        WriteIniString(HeaderStr, "SOCKETTRAY_TYPE" & (kLoop + 1).ToString, Pro.Spindle(0).SocketTrayInfo.SocketTrayType(kLoop), Pro.iniFile.FILE_FILEDIRECTORY)
                        WriteIniString(HeaderStr, "SOCKETTRAY_SERIAL" & (kLoop + 1).ToString, Pro.Spindle(0).SocketTrayInfo.SocketTraySerial(kLoop), Pro.iniFile.FILE_FILEDIRECTORY)
                        WriteIniString(HeaderStr, "SOCKETTRAY_SOFT_VESION" & (kLoop + 1).ToString, Pro.Spindle(0).SocketTrayInfo.SocketTraySVer(kLoop), Pro.iniFile.FILE_FILEDIRECTORY)
                    Next


                    ' DecStr still holds the file path set above, which these With writes use as
                    ' their target file.
                    HeaderStr = "SOCKETTRAY_SYS_PARAM"
                    With Pro.Spindle(0).SocketTraySetupData
                        WriteIniString(HeaderStr, "SOCKET_TRAY_SELECT", .SocketTraySel.ToString, DecStr)
                        WriteIniString(HeaderStr, "SOCKET_TRAY_CONNECT_SELECT", .SelectConnect.ToString, DecStr)
                        WriteIniString(HeaderStr, "SOCKET_TRAY_NUMBER", .SocketNumber.ToString, DecStr)
                        WriteIniString(HeaderStr, "SOCKET_TRAY_MODE_SELECT", .ModeSelect.ToString, DecStr)
                    End With

                    iLoop = 0
                    'Channnel
                    HeaderStr = ReadIniString("SOCKETTRAYPARAM", "SEG", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' DecStr now switches to the SOCKETTRAYPARAM LEN, which only the socket-name
                    ' addresses use.
                    DecStr = ReadIniString("SOCKETTRAYPARAM", "LEN", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                    ' There are 48 sockets. Names step by the SOCKETTRAYPARAM LEN and are wrapped
                    ' in double quotes. Position and channel tables step by one address per
                    ' socket, so socket 3 uses SOCKETPOSTBL01 + 2.
                    For kLoop = 0 To 47
                        WkStr = ReadIniString("SOCKETTRAYPARAM", "SOCKETTRAY01_NAME", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(WkStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(DecStr, 16)
                        WkStr = TmpLong.ToString("X4")
                        ' Socket names are quoted like ID texts. With base 3000 and LEN 0010,
                        ' socket 5 (k = 4) goes to SEG#3040.
                        WriteIniString("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, """" & Pro.Spindle(iLoop).SocketTraySetupData.SocketName(kLoop) & """", Pro.iniFile.FILE_FILEDIRECTORY)

                        WkStr = ReadIniString("SOCKETTRAYPARAM", "SOCKETPOSTBL01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(WkStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(1, 16)
                        WkStr = TmpLong.ToString("X4")
                        WriteIniString("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).SocketTraySetupData.SocketPosSelTable(kLoop), Pro.iniFile.FILE_FILEDIRECTORY)

                        WkStr = ReadIniString("SOCKETTRAYPARAM", "CHANNELTBL01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(WkStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(1, 16)
                        WkStr = TmpLong.ToString("X4")
                        WriteIniString("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).SocketTraySetupData.ChannelTable(kLoop), Pro.iniFile.FILE_FILEDIRECTORY)
                    Next
                    ' The socket table has 99 entries, one address apart, starting at SOCKETTBL01.
                    For kLoop = 0 To 98
                        ' Socket table entries are written as stored, one address apart from
                        ' SOCKETTBL01, so entry 99 sits at the base plus 62 hex.
                        WkStr = ReadIniString("SOCKETTRAYPARAM", "SOCKETTBL01", "NOADD", Application.StartupPath & "\ini\AddressDEF.ini")
                        TmpLong = Convert.ToInt32(WkStr, 16)
                        TmpLong = TmpLong + kLoop * Convert.ToInt32(1, 16)
                        WkStr = TmpLong.ToString("X4")
                        WriteIniString("SOCKETTRAYPARAM", HeaderStr & "#" & WkStr, Pro.Spindle(iLoop).SocketTraySetupData.SocketTable(kLoop), Pro.iniFile.FILE_FILEDIRECTORY)
                    Next
                End If

            Catch ex As Exception

                ' The inner Try keeps a failed delete or rename from escaping. Message 217 is
                ' shown whatever happens inside it.
                Try
                    ' The partial new file is deleted and the backup is moved back to the path
                    ' being written. For a new project there is no backup, so Rename throws and is
                    ' ignored, and no file is left behind.
                    File.Delete(Pro.iniFile.FILE_FILEDIRECTORY)
                    ' The backup is moved back under the current Pro path, which for a converted
                    ' file is the .hnr2a name.
                    Rename(BakStr, Pro.iniFile.FILE_FILEDIRECTORY)
                Catch ex1 As Exception
                End Try

                ' On this path Pro.Update and GL_StartIni keep their previous values, and the
                ' backup has been moved back or was never made.
                gMsgOut(217, "")
                Cursor.Current = Cursors.Default
                Exit Sub
            End Try

            ' Update is cleared and the global start path is moved only after every section was
            ' written. A failed save returns above and leaves both as they were.
            Pro.Update = 0

            ' GL_StartIni now points at the written path, which after a conversion is the .hnr2a
            ' name.
            GL_StartIni.FILE_FILEDIRECTORY = Pro.iniFile.FILE_FILEDIRECTORY

            ' Message 137 is shown before the backup is deleted, and only when the extension was
            ' changed.
            If bolHnr2 = True Then
                gMsgOut(137, "")
            End If

            Try
                ' The backup is removed only after a full write. If the delete fails, the
                ' timestamped copy stays next to the project file and no error is shown.
                File.Delete(BakStr)
            Catch ex3 As Exception
            End Try

            ' Message 218 follows every successful save. A converted .hnr2 file shows 137 before
            ' it.
            gMsgOut(218, "")
            ' The cursor reset is the last step of a successful save and comes after message 218.
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Module
