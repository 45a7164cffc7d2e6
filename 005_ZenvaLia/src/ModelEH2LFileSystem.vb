' Stores controller register dumps on a drive as a folder tree, <drive>\EH2L or \EHC, then
' BANKnn\CDnn for each spindle, holding a SYSTEMINFO.TXT and one binary file per register block.
' LoadHpmDef reads a tab-separated definition file into recordDefTbl, and WriteHpmFiles and all
' the per-file lookups depend on that table, so LoadHpmDef has to run first. WriteHpmFiles
' recreates the spindle folder, then writeSysInfo turns register ranges into SYSTEMINFO.TXT text
' and each writable definition entry becomes a big-endian register file. LoadSysInfo reads the
' text files back into systemInfo and lastSpindle, and GetRegValues reads a register file back
' into UShort values. All text is read and written as Shift_JIS.
Option Explicit On

Public Class ModelEH2LFileSystem
    Implements IDisposable


    ''' <summary>
    ''' Every text file here is read and written with this encoding, and writeSysInfo also uses it
    ''' to turn register bytes into characters.
    ''' </summary>
    Private Const CONST_ENCODING As String = "shift_jis"

    ''' <summary>
    ''' Folder holding the .def files. The constructor replaces the startup path with the path it is
    ''' given.
    ''' </summary>
    Private INIPATH_DEF As String = Application.StartupPath


    ''' <summary>
    ''' Chooses between the EH2L and EHC top folder and between the default definition files.
    ''' Handy2000Lite gets EH2L and every other value gets EHC.
    ''' </summary>
    Private _ControllerType As MdlHNRHeader.Enum_ControllerType

    ''' <summary>
    ''' Default SYSTEMINFO definition files, looked up in INIPATH_DEF when writeSysInfo gets no
    ''' name.
    ''' </summary>
    Private Const SYSINFODEF_DEF As String = "EH2L_SYSINFO.def"
    Private Const SYSINFODEF_DEF_CORDLESS As String = "EHC_SYSINFO.def"

    ''' <summary>
    ''' Default register definition files, looked up in INIPATH_DEF when LoadHpmDef gets no name.
    ''' </summary>
    Private Const HPMDEFINE_DEF = "EH2L_HPM.def"
    Private Const HPMDEFINE_DEF_CORDLESS = "EHC_HPM.def"

    Private Const TARGDRV_DEF = "F:"

    Private Const CONST_TOPFOLDER = "EH2L"
    Private Const CONST_TOPFOLDER_CORDLESS = "EHC"
    Private Const CONST_RESULTFOLDER = "RESULT"
    ''' <summary>
    ''' Composite format strings with width 2 and format "00", so bank 5 gives "BANK05" and spindle
    ''' 1 gives "CD01".
    ''' </summary>
    Private Const CONST_BANKFOLDER = "BANK{0,2:00}"
    Private Const CONST_SPDLFOLDER = "CD{0,2:00}"

    Public Const MAX_BANK = 100
    Public Const MAX_SPINDLE = 10

    Private Const CONST_SYSINF = "SYSTEMINFO.TXT"

    ''' <summary>
    ''' writeSysInfo writes this value when the entry with id "14" decodes to an empty string.
    ''' </summary>
    Public Const LATEST_FILE_SYSTEM_VER = "0003"

    ''' <summary>
    ''' Number of consecutive spindle folders read by the last LoadSysInfo call. GetSpindleNum
    ''' returns it.
    ''' </summary>
    Private lastSpindle As Integer = 0

    ''' <summary>
    ''' strBankPath keeps the {0} bank placeholder, so callers use String.Format(strBankPath, bank),
    ''' for example "F:\EH2L\BANK{0,2:00}" with bank 3 gives "F:\EH2L\BANK03". strResultPath is
    ''' "&lt;top&gt;\RESULT".
    ''' </summary>
    Private strBankPath As String
    Private strResultPath As String


		''' <summary>
		''' Prefixes of the register column in the definition files. They are matched with
		''' StartsWith, so "HReg2" still counts as HReg.
		''' </summary>
		Private Const STR_COIL As String = "Coil"
		Private Const STR_ISTS As String = "ISts"
		Private Const STR_IREG As String = "IReg"
		Private Const STR_HREG As String = "HReg"
		Private Const STR_EXMF As String = "EMF"

		''' <summary>
		''' Text lines of one spindle's SYSTEMINFO.TXT, filled in order by setSystemInfo.
		''' </summary>
		Structure SysInfo
			Public ProjectName, ToolSerial, ToolModel As String
			Public ToolCounter, ToolCheckVal, ToolInitZero As String
			Public ToolTorque, ToolIntGear, ToolExtGear As String
			Public ToolSafety, ToolAreaData As String
			Public ToolVersion1, ToolVersion2 As String
			Public FileVersion As String
		End Structure

		''' <summary>
		''' Zero-based positions of the SYSTEMINFO.TXT lines. setSystemInfo counts lines from 1, so
		''' a field's line number is its value plus one. FileDate has no field in SysInfo.
		''' </summary>
		Enum enmSystemInfoTxt As Integer

			ProjectName = 0      'プロジェクト名            
			ToolSerial = 1      'ﾂｰﾙシリアル番号          
			ToolModel = 2      'ﾂｰﾙ機種
			ToolCounter = 3      'ﾂｰﾙカウンタ値            
			ToolCheckVal = 4      'ﾂｰﾙチェックバリュー      
			ToolInitZero = 5      'ﾂｰﾙゼロ点                
			ToolTorque = 6      '本体最大トルク            
			ToolIntGear = 7      '内蔵ギア注意限界値   
			ToolExtGear = 8      '外付ギア注意限界値   
			ToolSafety = 9      'セーフティデータ
			ToolAreaData = 10      'エリアデータ（GPMF45.145h)
			ToolVersion1 = 11      'ﾂｰﾙVersion1             
			ToolVersion2 = 12      'ﾂｰﾙVersion2             
			FileVersion = 13      'ファイルシステムバージョン
			FileDate = 14      '最終更新日                

		End Enum

		''' <summary>
		''' Register kinds. Unknown stands for a prefix that none of the STR_ constants match.
		''' </summary>
		Public Enum Reg
			Unknown = -1
			Coil = 1
			ISts = 2
			IReg = 3
			HReg = 4
			ExMF = 5
		End Enum

		''' <summary>
		''' One parsed line of the HPM definition file. stFNo and enFNo are the 1-based EMF file
		''' numbers (0 if not given), and stAdr and enAdr are the register addresses read as hex.
		''' </summary>
		Private Structure recordDef
			Dim fileName As String
			Dim importOnly As Boolean
		Dim regKind As Integer
		Dim stFNo As Integer
		Dim enFNo As Integer
		Dim stAdr As Integer
		Dim enAdr As Integer
	End Structure
    ''' <summary>
    ''' One entry per spindle, from CD01 to CD10. LoadSysInfo clears and refills it.
    ''' </summary>
    Private systemInfo(MAX_SPINDLE - 1) As SysInfo
    ''' <summary>
    ''' Keyed by output file name. It stays Nothing until LoadHpmDef succeeds, so every lookup and
    ''' WriteHpmFiles needs that call first.
    ''' </summary>
    Private recordDefTbl As Hashtable

    ''' <summary>
    ''' Number of entries in recordDefTbl, read-only ones included. GetHpmFiles compares it with the
    ''' file count it finds.
    ''' </summary>
    Private definedHpmFiles As Integer


    ''' <summary>
    ''' The controller type must be stored before SetFolderPath runs, because it picks the top
    ''' folder.
    ''' </summary>
    Public Sub New(iniPath As String, ControllerType As MdlHNRHeader.Enum_ControllerType, _
                   Optional TargetDrv As String = TARGDRV_DEF)
        Me.INIPATH_DEF = iniPath
        _ControllerType = ControllerType
        SetFolderPath(TargetDrv)
    End Sub

    ''' <summary>
    ''' Rebuilds both base paths. Call it again after changing the drive; the controller type is
    ''' fixed by the constructor.
    ''' </summary>
    Public Sub SetFolderPath(drv As String, Optional optFolder As String = "")

	    ' Backslashes and a closing slash are removed so "F:\" and "F:" both give "F:", and the
	    ' mount point "/" gives "" (the folder \EH2L at the root). A non-empty optFolder replaces
	    ' the drive and is used as given.
	    strBankPath = drv.Replace("\", "").TrimEnd("/"c)
	    If Not String.IsNullOrEmpty(optFolder) Then
	        strBankPath = optFolder
	    End If

        ' For example, drive "F:\" with Handy2000Lite gives strBankPath "F:\EH2L\BANK{0,2:00}" and
        ' strResultPath "F:\EH2L\RESULT".
        If _ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
            strBankPath = strBankPath & "\" & CONST_TOPFOLDER
            strResultPath = strBankPath
        Else
            strBankPath = strBankPath & "\" & CONST_TOPFOLDER_CORDLESS
            strResultPath = strBankPath
        End If
		    ' The bank format is appended unformatted so each caller can fill in the bank number.
		    strBankPath = strBankPath & "\" & CONST_BANKFOLDER
		    strResultPath = strResultPath & "\" & CONST_RESULTFOLDER
	End Sub

    ''' <summary>
    ''' Returns bank numbers 0 to 99 whose CD01 folder exists, or all 100 numbers when full is True.
    ''' It returns Nothing if a path error is thrown.
    ''' </summary>
    Public Function GetBankList(Optional full As Boolean = False) As Integer()
        Dim alist As New ArrayList
        Dim di As IO.DirectoryInfo
        Try
            ' A bank counts as present only through its first spindle folder, so a bank with only
            ' CD02 and up is not listed.
            For i = 0 To 99
                di = New IO.DirectoryInfo(String.Format(strBankPath, i) & "\" & String.Format(CONST_SPDLFOLDER, 1))
                If full = True OrElse di.Exists Then
                    alist.Add(i)
                End If
            Next

        Catch ex As Exception
            Return Nothing
        End Try

        Return CType(alist.ToArray(GetType(Integer)), Integer())
    End Function

    ''' <summary>
    ''' Deletes CD01 to CD10 of a bank recursively but keeps the BANKnn folder itself. Returns False
    ''' at the first access denial, which leaves the later spindle folders in place.
    ''' </summary>
    Public Function DeleteBankData(bank As Integer) As Boolean
        Dim spdlPath As String
        For i = 0 To 9
            spdlPath = String.Format(strBankPath, bank) & "\" & String.Format(CONST_SPDLFOLDER, i + 1)
            Try
                ' Other errors, such as a spindle folder that does not exist, are ignored, so
                ' deleting a partly filled bank still returns True.
                IO.Directory.Delete(spdlPath, True)
            Catch uex As UnauthorizedAccessException
                Return False
            Catch ex As Exception

            End Try
        Next


        Return True
    End Function

    ''' <summary>
    ''' Reads SYSTEMINFO.TXT of each spindle in turn and returns one file-system version string per
    ''' spindle read. ControllerType is set from the first spindle's ToolVersion1.
    ''' </summary>
    Public Function LoadSysInfo(bank As Integer, Optional ByRef ControllerType As MdlHNRHeader.Enum_ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite) As String()

        Dim ret As New ArrayList
        ' ReDim without Preserve clears the values from any earlier call.
        ReDim Me.systemInfo(MAX_SPINDLE - 1)

        lastSpindle = 0

        For i = 0 To MAX_SPINDLE - 1
            Me.systemInfo(i).FileVersion = ""
            Dim filepath As String = String.Format(strBankPath, bank) & "\" & String.Format(CONST_SPDLFOLDER, i + 1) & "\" & CONST_SYSINF
            ' Reading stops at the first spindle without the file, so spindles are counted only
            ' while they are consecutive from CD01.
            If Not IO.File.Exists(filepath) Then Exit For

            Dim reader As New IO.StreamReader(filepath, System.Text.Encoding.GetEncoding(CONST_ENCODING))
            Dim lineNo = 1
            Try
                Do Until reader.EndOfStream
                    Dim line As String = reader.ReadLine
                    setSystemInfo(i, lineNo, line)
                    lineNo += 1
                Loop

                reader.Close()

            Catch ex As Exception
                reader.Close()
                ' A spindle whose file fails to read is not counted and ends the scan.
                Exit For
            End Try

            Dim fileVersion As String = Me.systemInfo(i).FileVersion
            If fileVersion = "" Then
                Select Case Me.systemInfo(i).ToolVersion1
                    Case "HA"
                        Me.systemInfo(i).FileVersion = MdlHNRHeader.Export_FileSystemVersion.Length - 1
                    Case "IA", "PA"
                        Me.systemInfo(i).FileVersion = MdlHNRHeader.Export_FileSystemVersion_Zigbee.Length - 1
                    Case Else
                        Me.systemInfo(i).FileVersion = MdlHNRHeader.Export_FileSystemVersion.Length - 1
                End Select
                fileVersion = Me.systemInfo(i).FileVersion
            End If

            ret.Add(fileVersion)

            Me.lastSpindle += 1
        Next


        ' controller check
        Dim ctrVersion As String = Me.systemInfo(0).ToolVersion1
        ' Only spindle 0 decides the type. With no spindles read, ToolVersion1 is Nothing and
        ' falls to Case Else, giving Handy2000Lite.
        Select Case ctrVersion
            Case "HA"
                ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite
            Case "IA", "PA"
                ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000CordLess
            Case Else
                ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite
        End Select

        Return CType(ret.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Returns the trimmed lines of one spindle's SYSTEMINFO.TXT with the file's creation time (a
    ''' Date) added as the last element, or Nothing if the file is missing.
    ''' </summary>
    Public Function GetProjName(bank As Integer, Optional spdl As Integer = 1) As ArrayList
        Dim filepath As String
        Dim ret As ArrayList = New ArrayList
        filepath = String.Format(strBankPath, bank) & "\" & String.Format(CONST_SPDLFOLDER, spdl) & "\" & CONST_SYSINF

        If Not IO.File.Exists(filepath) Then Return Nothing

        Dim reader As New IO.StreamReader(filepath, System.Text.Encoding.GetEncoding(CONST_ENCODING))

        Try
            Do Until reader.EndOfStream
                Dim line As String = reader.ReadLine
                ret.Add(line.Trim)
            Loop

            reader.Close()

        Catch ex As Exception
            reader.Close()
        End Try
        ' Added after a read error as well, so the list then holds the lines read so far plus the
        ' date.
        ret.Add(IO.File.GetCreationTime(filepath))

        Return ret
    End Function

    ''' <summary>
    ''' Builds recordDefTbl from the given definition file, or from the default for the controller
    ''' type. Returns False if the file is missing or any line throws.
    ''' </summary>
    Public Function LoadHpmDef(Optional hpmDef As String = "") As Boolean
        Dim hpmDefFile As String

        Dim retval As Boolean = False

        hpmDefFile = INIPATH_DEF
        If Not String.IsNullOrEmpty(hpmDef) Then
            hpmDefFile = hpmDefFile & "\" & hpmDef
        ElseIf _ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
            hpmDefFile = hpmDefFile & "\" & HPMDEFINE_DEF
        Else
            hpmDefFile = hpmDefFile & "\" & HPMDEFINE_DEF_CORDLESS
        End If

        If (Not IO.File.Exists(hpmDefFile)) Then Return False

        Dim reader As New IO.StreamReader(hpmDefFile, System.Text.Encoding.GetEncoding(CONST_ENCODING))

        Try

            ' The table and the count are replaced on each call, so entries from an earlier file
            ' do not carry over.
            recordDefTbl = New Hashtable

            definedHpmFiles = 0

            Do Until reader.EndOfStream

                Dim line As String = reader.ReadLine
                ' Blank lines and lines starting with "#" are comments.
                If String.IsNullOrEmpty(line) Then Continue Do
                If line.StartsWith("#") Then Continue Do

                Dim rdef As recordDef = makeRecordDef(line)
                If String.IsNullOrEmpty(rdef.fileName) Then Continue Do
                ' Lines with fewer than four tab-separated fields come back with no file name and
                ' are skipped above. A repeated file name makes Hashtable.Add throw, so the load
                ' returns False and keeps the entries added before it.
                recordDefTbl.Add(rdef.fileName, rdef)

                definedHpmFiles += 1
            Loop

            reader.Close()

        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()

            Return retval
        End Try

        retval = True

        Return retval
    End Function

    ''' <summary>
    ''' Writes one spindle of a bank: it recreates the CD folder, writes SYSTEMINFO.TXT, then writes
    ''' a big-endian file for each definition entry not marked RO. It stops with False at the first
    ''' failure, leaving any files already written.
    ''' </summary>
    Public Function WriteHpmFiles(bank As Integer, spdl As Integer, _
                                  coil As UShort(), ists As UShort(), _
                                  ireg As UShort(), hreg As UShort(), exmf As UShort(,), _
                                  Optional sysInf As String = "") As Boolean

        Dim retval As Boolean = False
        Dim stfNo, enfNo, staddr, enaddr As Integer
        If Not createBankFolder(bank) Then Return False
        ' createCdFolder deletes an existing spindle folder first, so every file below starts
        ' empty and no old data is left behind.
        If Not createCdFolder(bank, spdl) Then Return False


        ' SYSTEMINFO.TXT is written before the register files, so a failure there leaves the
        ' folder with no data files.
        If Not writeSysInfo(bank, spdl, sysInf, coil, ists, ireg, hreg, exmf) Then Return False

        For Each filename As String In recordDefTbl.Keys

            ' Read-only entries exist only for import and are never written.
            If IsImportOnly(spdl, filename) Then Continue For

            Dim filepath As String
            Dim regKind As Reg

            regKind = GetRegType(spdl, filename)
            GetFileNum(spdl, filename, stfNo, enfNo)
            ' File numbers in the definition are 1-based, and these make them 0-based indexes into
            ' the first dimension of exmf. Non-EMF entries keep 0.
            If stfNo > 0 Then
                stfNo -= 1
            End If
            If enfNo > 0 Then
                enfNo -= 1
            End If

            ' An entry such as "EMF3" has no end number, so enfNo stays 0 and is raised to stfNo,
            ' giving a single file (index 2).
            If enfNo < stfNo Then enfNo = stfNo
            GetAddress(spdl, filename, staddr, enaddr)

            filepath = String.Format(strBankPath, bank) & _
                    "\" & String.Format(CONST_SPDLFOLDER, spdl) & _
                    "\" & filename

            Dim filelen As Integer
            Dim filehandle As Integer
            Try

                Dim finfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(filepath)

                filehandle = FreeFile()
                FileOpen(filehandle, filepath, OpenMode.Binary, OpenAccess.Write)

                Dim dat As UShort()

                ' Coil is the fallback, so an Unknown kind writes coil values.
                dat = coil
                Select Case regKind
                    Case Reg.Coil
                        dat = coil
                    Case Reg.ISts
                        dat = ists
                    Case Reg.IReg
                        dat = ireg
                    Case Reg.HReg
                        dat = hreg
                End Select

                ' Register count times 2 bytes. For example, file indexes 2 to 3 with addresses
                ' FF00 to 00FF give ((1*65536 + (255 - 65280)) + 1) * 2 = 1024 bytes, which is 256
                ' registers from each file.
                filelen = (((enfNo - stfNo) * 65536 + (enaddr - staddr)) + 1) * 2


                Dim bytes((filelen - 1)) As Byte

                Dim bytePos As Integer = 0


                ' The file holds one run of registers, from the start address in the first file
                ' number to the end address in the last, as frmImport.copyRegValues reads it back.
                For i = stfNo To enfNo
                    ' The first file starts at the start address and the last ends at the end
                    ' address. Files in between cover 0 to FFFF in full.
                    For idx = If(i = stfNo, staddr, 0) To If(i = enfNo, enaddr, &HFFFF)
                        If regKind = Reg.ExMF Then
                            ' High byte first, so a register value of 1234 hex is stored as bytes
                            ' 12 34. Non-EMF kinds index the flat array by address only.
                            bytes(bytePos) = (exmf(i, idx) >> 8) And &HFF
                            bytes(bytePos + 1) = exmf(i, idx) And &HFF
                        Else
                            bytes(bytePos) = (dat(idx) >> 8) And &HFF
                            bytes(bytePos + 1) = dat(idx) And &HFF
                        End If

                        bytePos = bytePos + 2
                    Next
                Next

                Dim tmp As Array = bytes
                FilePut(filehandle, tmp)
                FileClose(filehandle)


            Catch ex As Exception
                FileClose(filehandle)
                Return False
            Finally
                FileClose(filehandle)
            End Try
        Next

        retval = True

        Return retval
    End Function

    Public Function GetSpindleNum() As Integer
        Return lastSpindle
    End Function

    ''' <summary>
    ''' Adds the names of the *.hpm files in one spindle folder to retArr, which the caller must
    ''' create. Returns False if the folder is missing, the listing fails, or the list ends up
    ''' shorter than the number of definition entries.
    ''' </summary>
    Public Function GetHpmFiles(bank As Integer, spdl As Integer, ByRef retArr As ArrayList) As Boolean
        Dim path As String = String.Format(strBankPath, bank) & "\" & String.Format(CONST_SPDLFOLDER, spdl)
        Dim pattern As String = "*.hpm"

        Dim files() As String

        'ディレクトリが存在しない場合
        If System.IO.Directory.Exists(path) = False Then
            Return False
        End If

        Try
            ' ファイル一覧取得
            files = System.IO.Directory.GetFiles _
               (path, pattern, System.IO.SearchOption.TopDirectoryOnly)
        Catch ex As Exception
            Return False
        End Try

        For Each f As String In files
            retArr.Add(IO.Path.GetFileName(f))

        Next
        ' The count includes any items retArr already held and is compared with all definitions,
        ' read-only ones included.
        If retArr.Count < definedHpmFiles Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The lookups below ignore spdl and search recordDefTbl by file name only.
    ''' </summary>
    Public Function GetRegType(spdl As Integer, filename As String) As Reg
        If recordDefTbl.ContainsKey(filename) Then
			Dim rdef As recordDef = CType(recordDefTbl(filename), recordDef)
			Return rdef.regKind
		End If
		Return Reg.Unknown
	End Function

	''' <summary>
	''' Returns the 1-based file numbers exactly as they were parsed. On an unknown name it returns
	''' False and leaves start and last unchanged.
	''' </summary>
	Public Function GetFileNum(spdl As Integer, filename As String, ByRef start As Integer, ByRef last As Integer) As Boolean
		If recordDefTbl.ContainsKey(filename) Then
			Dim rdef As recordDef = CType(recordDefTbl(filename), recordDef)
			start = rdef.stFNo
			last = rdef.enFNo
            Return True
        End If

		Return False
	End Function

	''' <summary>
	''' Returns the hex-parsed address range. On an unknown name it returns False and leaves start
	''' and last unchanged.
	''' </summary>
	Public Function GetAddress(spdl As Integer, filename As String, ByRef start As Integer, ByRef last As Integer) As Boolean
		If recordDefTbl.ContainsKey(filename) Then
			Dim rdef As recordDef = CType(recordDefTbl(filename), recordDef)
			start = rdef.stAdr
			last = rdef.enAdr
			Return True
		End If
		Return False
	End Function


    ''' <summary>
    ''' Reads a whole register file back and returns its values. Returns Nothing for a name not in
    ''' the table or for any file error, which is swallowed.
    ''' </summary>
    Public Function GetRegValues(bank As Integer, spdl As Integer, filename As String) As UShort()
        Dim filehandle As Integer
        If recordDefTbl.ContainsKey(filename) Then
            Dim filepath As String


                filepath = String.Format(strBankPath, bank) & _
                           "\" & String.Format(CONST_SPDLFOLDER, spdl) & _
                           "\" & filename

            Try
                ' FileLen throws when the file is missing, which sends control to the empty Catch
                ' and so to Nothing.
                FileLen(filepath)

                Dim finfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(filepath)

                filehandle = FreeFile()

                FileOpen(filehandle, filepath, OpenMode.Binary, OpenAccess.Read)

                Dim buf(finfo.Length - 1) As Byte

                FileGet(filehandle, buf, 1)

                ' ByteをUshortへ変換して返す
                Dim retreg(0) As UShort

                ' One UShort for every two bytes. A 1024-byte file gives 512 values.
                ReDim retreg((finfo.Length / 2) - 1)

                For i = 0 To retreg.Length - 1
                    ' The high byte comes first, matching WriteHpmFiles, so bytes 12 34 become
                    ' 1234 hex.
                    retreg(i) = CUShort((buf(i * 2) * 256) + buf(i * 2 + 1))
                Next

                Return retreg

            Catch ex As Exception

            Finally
                FileClose(filehandle)
            End Try

        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Names missing from the table count as read-only (True), so they are never written.
    ''' </summary>
    Public Function IsImportOnly(spdl As Integer, filename As String) As Boolean

		If recordDefTbl.ContainsKey(filename) Then
			Dim rdef As recordDef = CType(recordDefTbl(filename), recordDef)
			Return rdef.importOnly
		End If


		Return True
	End Function

    ''' <summary>
    ''' Builds SYSTEMINFO.TXT from a tab-separated definition of id, register spec and hex range.
    ''' Each line is the chosen registers read as two Shift_JIS bytes each, high byte first, with
    ''' NUL characters trimmed.
    ''' </summary>
    Private Function writeSysInfo(bank As Integer, _
                                  spdl As Integer, sysInf As String, _
                                  coil As UShort(), ists As UShort(), _
                                  ireg As UShort(), hreg As UShort(), exmf As UShort(,)) As Boolean

        Dim sysInfDef As String
        Dim thisReader As IO.StreamReader = Nothing
        Dim thisWriter As IO.StreamWriter = Nothing

        ' An empty name falls back to the default definition for the controller type.
        If String.IsNullOrEmpty(sysInf) Then
            If Me._ControllerType = MdlHNRHeader.Enum_ControllerType.Handy2000Lite Then
                sysInf = SYSINFODEF_DEF
            Else
                sysInf = SYSINFODEF_DEF_CORDLESS
            End If
        End If

        Try
            sysInfDef = INIPATH_DEF & "\" & sysInf
            thisReader = New IO.StreamReader(sysInfDef, System.Text.Encoding.GetEncoding(CONST_ENCODING))

            Dim sysInfTarget As String = String.Format(strBankPath, bank) & _
                                         "\" & String.Format(CONST_SPDLFOLDER, spdl) & _
                                         "\" & CONST_SYSINF
            thisWriter = New IO.StreamWriter(sysInfTarget, False, System.Text.Encoding.GetEncoding(CONST_ENCODING))

            Dim line As String
            Do Until thisReader.EndOfStream
                line = thisReader.ReadLine
                If line.StartsWith("#") Then Continue Do
                ' Only lines starting with "#" are skipped here. Each other line is read as at
                ' least three fields: ent(0) id, ent(1) register spec, ent(2) range such as
                ' "0010-0017".
                Dim ent() As String = line.Split(vbTab)
                Dim fno As Integer = 1
                ' fno starts at 1 and becomes 0 after the decrement for non-EMF kinds. For "EMF3"
                ' it is parsed as 3 and becomes index 2.
                Dim regkind As Reg = makeRegType(ent(1), fno)
                fno -= 1
                Dim regrange() As String = ent(2).Split("-")

                ' The range is parsed as hex, so "0010-0017" covers addresses 16 to 23, which is
                ' eight registers.
                Dim start As Integer = Convert.ToUInt16(regrange(0), 16)
                Dim last As Integer = Convert.ToUInt16(regrange(1), 16)

                Dim dat As UShort()

                dat = coil

                Select Case regkind
                    Case Reg.Coil
                        dat = coil
                    Case Reg.ISts
                        dat = ists
                    Case Reg.IReg
                        dat = ireg
                    Case Reg.HReg
                        dat = hreg
                End Select


                ' Two bytes for each register in the range, so eight registers give 16 bytes.
                Dim bytes((((last - start + 1) * 2) - 1)) As Byte
                Dim bytePos As Integer = 0
                For i = start To last
                    If regkind = Reg.ExMF Then
                        bytes(bytePos) = (exmf(fno, i) And &HFF00) / 256
                        bytes((bytePos + 1)) = exmf(fno, i) And &HFF
                    Else
                        bytes(bytePos) = Int((dat(i) \ 256) And &HFF)
                        bytes((bytePos + 1)) = dat(i) And &HFF
                    End If
                    bytePos = bytePos + 2
                Next

                ' For example, registers 4142 and 4300 give bytes 41 42 43 00, which decode to
                ' "ABC" plus a NUL that the trim below removes.
                Dim retstr As String = System.Text.Encoding.GetEncoding(CONST_ENCODING).GetString(bytes)
                ' Only the entry with id "14" gets a default: if it is all NULs,
                ' LATEST_FILE_SYSTEM_VER is written in its place.
                If ent(0) = "14" Then
                    If retstr.Trim(ChrW(0)).Length = 0 Then
                        retstr = LATEST_FILE_SYSTEM_VER
                    End If
                End If

                ' Lines end with LF only and follow the order of the definition file, which
                ' LoadSysInfo relies on when it reads lines by number.
                thisWriter.Write(retstr.Trim(ChrW(0)) & vbLf)


            Loop

        Catch ex As Exception
            If thisReader IsNot Nothing Then thisReader.Close()
            If thisWriter IsNot Nothing Then thisWriter.Close()
            Return False
        Finally
            If thisReader IsNot Nothing Then thisReader.Close()
            If thisWriter IsNot Nothing Then thisWriter.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Maps a 1-based line number to a SysInfo field. Lines past 14 are ignored.
    ''' </summary>
    Private Sub setSystemInfo(spdl As Integer, lineNo As Integer, data As String)

        Select Case lineNo
            Case 1
                Me.systemInfo(spdl).ProjectName = data.Trim
            Case 2
                Me.systemInfo(spdl).ToolSerial = data.Trim
            Case 3
                Me.systemInfo(spdl).ToolModel = data.Trim
            Case 4
                Me.systemInfo(spdl).ToolCounter = data.Trim
            Case 5
                Me.systemInfo(spdl).ToolCheckVal = data.Trim
            Case 6
                Me.systemInfo(spdl).ToolInitZero = data.Trim
            Case 7
                Me.systemInfo(spdl).ToolTorque = data.Trim
            Case 8
                Me.systemInfo(spdl).ToolIntGear = data.Trim
            Case 9
                Me.systemInfo(spdl).ToolExtGear = data.Trim
            Case 10
                Me.systemInfo(spdl).ToolSafety = data.Trim
            Case 11
                Me.systemInfo(spdl).ToolAreaData = data.Trim
            Case 12
                Me.systemInfo(spdl).ToolVersion1 = data.Trim
            Case 13
                Me.systemInfo(spdl).ToolVersion2 = data.Trim
            Case 14
                Me.systemInfo(spdl).FileVersion = data.Trim
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Parses one definition line of the form name, register spec, hex range, flag, split on tabs.
    ''' With fewer than four fields it returns an empty record, whose missing name makes LoadHpmDef
    ''' skip it.
    ''' </summary>
    Private Function makeRecordDef(data As String) As recordDef
        Dim ret As recordDef = Nothing
        Dim entry() As String = data.Split(vbTab)
        Dim adrs() As String

        ' An unrecognised register spec still yields a record, with regKind -1.
        If entry.Length > 3 Then
            ret.fileName = entry(0)
            If entry(1).StartsWith(STR_COIL) Then
                ret.regKind = 1
            ElseIf entry(1).StartsWith(STR_ISTS) Then
                ret.regKind = 2
            ElseIf entry(1).StartsWith(STR_IREG) Then
                ret.regKind = 3
            ElseIf entry(1).StartsWith(STR_HREG) Then
                ret.regKind = 4
            ElseIf entry(1).StartsWith(STR_EXMF) Then
                ret.regKind = 5
                adrs = entry(1).Split("-")
                adrs(0) = adrs(0).Replace(STR_EXMF, "")
                ' File numbers are read in base 10 (MAX_SPINDLE is 10), so "EMF3-5" gives stFNo 3
                ' and enFNo 5, and "EMF3" leaves enFNo at 0.
                ret.stFNo = Convert.ToUInt16(adrs(0), MAX_SPINDLE)
                If adrs.Length = 2 Then
                    ret.enFNo = Convert.ToUInt16(adrs(1), MAX_SPINDLE)
                End If
            Else
                ret.regKind = -1
            End If
            ' A range without exactly one "-" leaves both addresses at 0, which selects the single
            ' register at address 0.
            adrs = entry(2).Split("-")
            If adrs.Length = 2 Then
                ret.stAdr = Convert.ToUInt16(adrs(0), 16)
                ret.enAdr = Convert.ToUInt16(adrs(1), 16)
            End If

            ' Only an exact "RO" in the fourth field, in any letter case, marks the entry
            ' read-only.
            ret.importOnly = entry(3).Equals("RO", StringComparison.OrdinalIgnoreCase)

        End If

        Return ret
    End Function

    ''' <summary>
    ''' Same prefix test as makeRecordDef, but for EMF it reads a single file number instead of a
    ''' range.
    ''' </summary>
    Private Function makeRegType(data As String, ByRef fNo As Integer) As Reg
        If data.StartsWith(STR_COIL) Then
            Return Reg.Coil
        ElseIf data.StartsWith(STR_ISTS) Then
            Return Reg.ISts
        ElseIf data.StartsWith(STR_IREG) Then
            Return Reg.IReg
        ElseIf data.StartsWith(STR_HREG) Then
            Return Reg.HReg
        ElseIf data.StartsWith(STR_EXMF) Then
            data = data.Replace(STR_EXMF, "")
            ' If the rest is not a plain integer, for example "3-5", TryParse sets fNo to 0 and
            ' returns no error.
            Integer.TryParse(data, fNo)
            Return Reg.ExMF
        End If

        Return Reg.Unknown
    End Function


    ''' <summary>
    ''' Creates BANKnn if it does not exist and leaves any existing bank contents alone.
    ''' </summary>
    Private Function createBankFolder(bank As Integer) As Boolean
        Try
            Dim tmpDirInfo As New IO.DirectoryInfo(String.Format(strBankPath, bank))
            If Not tmpDirInfo.Exists Then
                tmpDirInfo.Create()
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Always recreates the spindle folder, so earlier files from that spindle are removed before a
    ''' write.
    ''' </summary>
    Private Function createCdFolder(bank As Integer, spdl As Integer) As Boolean

        Dim cdPath As String = String.Format(strBankPath, bank) & _
                               "\" & String.Format(CONST_SPDLFOLDER, spdl)
        Try
            Dim tmpDirInfo As New IO.DirectoryInfo(cdPath)
            If tmpDirInfo.Exists Then
                tmpDirInfo.Delete(True)
            End If
            tmpDirInfo.Create()

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Set by the first Dispose call so later calls do nothing further.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The only cleanup is one forced generation-2 collection, run on the first call.
        If Not Me.disposedValue Then
            GC.Collect(2)
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
		' メモリ管理を制御するので、ファイナライズ コードの呼び出しをオーバーライドしません。
		GC.SuppressFinalize(Me)
	End Sub
#End Region

End Class
