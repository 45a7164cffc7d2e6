Option Explicit On
Imports System.IO
Imports System.Data
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices

Partial Module MdlHNRCommon
    ''' <summary>
    ''' gVerify and gVerifycnt each hold eleven entries, indexes 0 through 10, and are matched to
    ''' each other by index.
    ''' </summary>
    Public gVerify(0 To 11 - 1) As STR_VERIFY
    Public gVerifycnt(0 To 11 - 1) As Integer
    ''' <summary>
    ''' Each of these six field tables holds 231 entries, indexes 0 through 230, because the upper
    ''' bound is inclusive.
    ''' </summary>
    Private typInpGai(0 To 230) As STR_FIELD
    Private typInpBit(0 To 230) As STR_FIELD
    Private typInpData(0 To 230) As STR_FIELD
    Private typOutGai(0 To 230) As STR_FIELD
    Private typOutBit(0 To 230) As STR_FIELD
    Private typOutData(0 To 230) As STR_FIELD


    ''' <summary>
    ''' Holds 1009 unsigned 32-bit words, indexes 0 through 1008.
    ''' </summary>
    Private uWk(0 To 1009 - 1) As UInt32
    Private iSearchIndexVIn As Integer = 0
    Private iSearchIndexVOut As Integer = 0

    ''' <summary>
    ''' Runs the startup sequence: database tables into globals, then the START and INIT settings
    ''' files, user level, serial flags, address limits, language and help path, and finally the
    ''' message and layout tables. The result is always 0, since ret is never changed before being
    ''' copied to i.
    ''' </summary>
    Public Function Start() As Integer
        Dim ret As Integer = 0
        Dim titles() As String = New String(50) {}
        GL_CloseFlag = False


        Dim Mdb As ModelDataBase = ModelDataBase.GetInstance()
        ' IIf gives True only when the toggle type is HA_OEM; every other toggle type yields
        ' False.
        Mdb.setIsOEM = IIf(CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.HA_OEM, True, False)
        Mdb.setIsToggleType = CONST_TOGGLE_TYPE

        ''Create Default Folder
        If System.IO.Directory.Exists(Application.StartupPath + "\dat") = False Then
            ' The ini folder must exist before the language setting is read from
            ' ini\HNR2System.ini further down, and dat is where the help file path points.
            System.IO.Directory.CreateDirectory(Application.StartupPath + "\dat")
        End If
        If System.IO.Directory.Exists(Application.StartupPath + "\ini") = False Then
            System.IO.Directory.CreateDirectory(Application.StartupPath + "\ini")
        End If

        Dim path As String
        GL_Wait = 0  ''算上待機
        '' Make Buffer
        getNGTable()
        toolModelLoad()
        lanCfgLoad()
        resultAssignLoad()
        '' Make Buffer
        GL_StartIni.Init()
        ' This path must match the one BinaryFileWrite and BinaryFileRead build from the section
        ' name, or the existence check and the later read would refer to different files.
        path = GetBRIRITECSystemPath("\Temp") & "\" & "ZenvaLia2" & "_" & "START_DATA.dat"
        If System.IO.File.Exists(path) = False Then
            BinaryFileWrite("START_DATA", GL_StartIni)
        End If

        BinaryFileRead("START_DATA", GL_StartIni)
        GL_InitIni.Init()
        path = GetBRIRITECSystemPath("\Temp") & "\" & "ZenvaLia2" & "_" & "INIT_DATA.dat"
        If System.IO.File.Exists(path) = False Then
            BinaryFileWrite("INIT_DATA", GL_InitIni)
        End If
        BinaryFileRead("INIT_DATA", GL_InitIni)
        ' SECURITY_ON equal to 1 starts the user at level 1; any other value gives level 3.
        If GL_StartIni.SECURITY_ON = 1 Then
            GL_UserLevel = 1
        Else
            GL_UserLevel = 3
        End If
        Dim mFunctionLimit As ZenvaLia.Models.ModelFunctionLimit
        mFunctionLimit = ZenvaLia.Models.ModelFunctionLimit.GetInstance()
        ' When the function limit asks for serial flow control, DTR and RTS are raised on both
        ' ports; otherwise those four flags keep whatever value they already had.
        If mFunctionLimit.SerialFlowControl Then
            COM_1ST_DTR = True
            COM_1ST_RTS = True
            COM_2ST_DTR = True
            COM_2ST_RTS = True
        End If

        ' Each limit is parsed from base 16, so "4FF" becomes 1279, "52" becomes 82 and "FFFF"
        ' becomes 65535.
        COIL_ADR_MAX = Convert.ToInt32("802F", 16)
        INPUT_STATUS_ADR_MAX = Convert.ToInt32("4FF", 16)
        INPUT_REGISTER_ADR_MAX = Convert.ToInt32("810F", 16)
        HOLD_REGISTER_ADR_MAX = Convert.ToInt32("8100", 16)
        EXTMF_mFno_MAX = Convert.ToInt32("52", 16)
        EXTFM_ADR_MAX = Convert.ToInt32("FFFF", 16)

        ' "US" is the fallback when the key is missing. After upper-casing and appending "_", a
        ' value of "jp" becomes "JP_", and any locale other than US_ or JP_ is treated as English.
        gLang = ReadIniString("LANG", "LOCALE", "US", Application.StartupPath & "\ini\HNR2System.ini")
        gLang = gLang.ToUpper()
        gLang = gLang + "_"
        If gLang = "US_" Then
            gLang2 = "E"
            gCulture = "en-US"
            GL_PrintFontName = "Courier New"
        ElseIf gLang = "JP_" Then
            gLang2 = "J"
            gCulture = "ja-JP"
            GL_PrintFontName = "ＭＳ ゴシック"
        Else
            gLang2 = "E"
            gCulture = "en-US"
            GL_PrintFontName = "Courier New"
        End If

        ' OEM builds use one help file with no language prefix; others prefix it with gLang, for
        ' example dat\US_Help.pdf.
        If CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.HA_OEM Then
            GL_HelpFile1 = Application.StartupPath & "\dat\Help.pdf"
        Else
            GL_HelpFile1 = Application.StartupPath & "\dat\" & gLang & "Help.pdf"
        End If

        ' The message loads must follow the language block, because sysErrorMsgLoad passes gLang
        ' to the database query.
        getTabSettingDB()
        sysErrorMsgLoad()
        gBaseMsgNoRead()
        InitObjFormPosSize(False)
        GL_System.Init()

        Trace.WriteLine(Marshal.SizeOf(GL_System))

        Dim i As Integer

        i = ret
        ' Pauses half a second before returning.
        System.Threading.Thread.Sleep(500)

        Return i
    End Function
    ''' <summary>
    ''' Copies every tool-model row into GL_ToolModel by column position 0 to 20. DirectCast needs
    ''' the exact stored type, so a Long column must hold an Int64, and a DBNull in any column not
    ''' checked below makes the cast throw.
    ''' </summary>
    Private Sub toolModelLoad()
        Dim Mdb As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As System.Data.DataSet
        Dim rowCount, i As Integer
        Dim rec As DataRow

        ds = Mdb.selectToolModel()

        rowCount = ds.Tables(0).Rows.Count()
        ' With zero rows, GL_ToolModel and GL_ToolModelCnt keep their previous contents.
        If rowCount > 0 Then
            GL_ToolModelCnt = ds.Tables(0).Rows.Count
            ReDim GL_ToolModel(0 To GL_ToolModelCnt - 1)

            For i = 0 To GL_ToolModelCnt - 1
                rec = ds.Tables(0).Rows(i)

                GL_ToolModel(i).strModel = DirectCast(rec.Item(0), String)
                GL_ToolModel(i).strType = DirectCast(rec.Item(1), String)
                GL_ToolModel(i).dblGearRatio = DirectCast(rec.Item(2), Double)
                GL_ToolModel(i).dblExtRatio = DirectCast(rec.Item(3), Double)
                GL_ToolModel(i).lngRateTRQ = DirectCast(rec.Item(4), Long)
                GL_ToolModel(i).lngMotorSpeed = DirectCast(rec.Item(5), Long)
                GL_ToolModel(i).dblDecelerationGearRatio = DirectCast(rec.Item(6), Double)
                GL_ToolModel(i).dblPulseProhibition = DirectCast(rec.Item(7), Double)
                GL_ToolModel(i).dblVerFrom = DirectCast(rec.Item(8), Double)
                GL_ToolModel(i).dblVerTo = DirectCast(rec.Item(9), Double)

                ' Flag columns 10 to 14, 16, 18 and 20 read DBNull as False; the version-string
                ' columns 15, 17 and 19 have no such check.
                If rec.Item(10).Equals(DBNull.Value) Then
                    GL_ToolModel(i).blPulseTool = False
                Else
                    GL_ToolModel(i).blPulseTool = DirectCast(rec.Item(10), Boolean)
                End If


                If rec.Item(11).Equals(DBNull.Value) Then
                    GL_ToolModel(i).blPulseOnly = False
                Else
                    GL_ToolModel(i).blPulseOnly = DirectCast(rec.Item(11), Boolean)
                End If

                If rec.Item(12).Equals(DBNull.Value) Then
                    GL_ToolModel(i).blOEM = False
                Else
                    GL_ToolModel(i).blOEM = DirectCast(rec.Item(12), Boolean)
                End If

                If rec.Item(13).Equals(DBNull.Value) Then
                    GL_ToolModel(i).isZigbee = False
                Else
                    GL_ToolModel(i).isZigbee = DirectCast(rec.Item(13), Boolean)
                End If

                If rec.Item(14).Equals(DBNull.Value) Then
                    GL_ToolModel(i).blUsedByNormal = False
                Else
                    GL_ToolModel(i).blUsedByNormal = DirectCast(rec.Item(14), Boolean)
                End If

                GL_ToolModel(i).strValidVerNormal = DirectCast(rec.Item(15), String)

                If rec.Item(16).Equals(DBNull.Value) Then
                    GL_ToolModel(i).blUsedByLite = False
                Else
                    GL_ToolModel(i).blUsedByLite = DirectCast(rec.Item(16), Boolean)
                End If

                GL_ToolModel(i).strValidVerLite = DirectCast(rec.Item(17), String)

                If rec.Item(18).Equals(DBNull.Value) Then
                    GL_ToolModel(i).blUsedByCordless = False
                Else
                    GL_ToolModel(i).blUsedByCordless = DirectCast(rec.Item(18), Boolean)
                End If
                GL_ToolModel(i).strValidVerCordless = DirectCast(rec.Item(19), String)
                If rec.Item(20).Equals(DBNull.Value) Then
                    GL_ToolModel(i).IsHighSpeedTool = False
                Else
                    GL_ToolModel(i).IsHighSpeedTool = DirectCast(rec.Item(20), Boolean)
                End If

                rec = Nothing
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Deserializes through SavedTypesBinder. Any exception during deserialization, including a
    ''' type the binder rejects, is absorbed, so callers receive Nothing and lanCfgLoad and
    ''' BinaryFileRead fall back to defaults. An exception from opening the stream is not caught
    ''' here.
    ''' </summary>
    Public Function LoadFromBinaryFile(ByVal path As String) As Object
        '' Open the file containing the data that you want to deserialize.
        Dim fs As New FileStream(path, FileMode.Open, FileAccess.Read)
        Dim formatter As New BinaryFormatter()
        formatter.Binder = New SavedTypesBinder()

        Dim obj As Object = Nothing
        Try
            '' Deserialize the object from the file and assign the reference to the local variable.
            obj = formatter.Deserialize(fs)

        Catch ex As Exception

        End Try
        ' The stream is closed whether or not deserialization succeeded, because the catch lets
        ' execution reach this line.
        fs.Close()
        Return obj
    End Function
    ''' <summary>
    ''' FileMode.Create replaces any existing file, so each save rewrites the whole object. Writing
    ''' uses no binder; only reading is restricted.
    ''' </summary>
    Public Sub SaveToBinaryFile(ByVal obj As Object, ByVal path As String)
        ' Open a file and serialize the object into it in binary format.
        Dim fs As New FileStream(path, FileMode.Create, FileAccess.Write)
        Dim formatter As New BinaryFormatter()
        formatter.Serialize(fs, obj)
        fs.Close()
    End Sub
    ''' <summary>
    ''' Lets LoadFromBinaryFile build only the types that SaveToBinaryFile writes (the start settings,
    ''' the LAN and COM lists, the form sizes) and the types of their fields; any other type in a
    ''' file stops the read.
    ''' </summary>
    Private Class SavedTypesBinder
        Inherits System.Runtime.Serialization.SerializationBinder
        ''' <summary>
        ''' Both the full type name and the simple assembly name must match an admitted type, so the
        ''' assembly version does not matter.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim saved() As Type = {GetType(STR_INIFILE), GetType(STR_SHEETPOS), GetType(STR_LAN_CFG), GetType(STR_COM_CFG), GetType(clsFrmPosSize), GetType(String), GetType(Integer), GetType(Boolean)}
            ' Trailing array brackets are stripped so an array is judged by its element type, for
            ' example "STR_LAN_CFG[]" compares as "STR_LAN_CFG".
            Dim nm As String = typeName.TrimEnd("["c, ","c, "]"c)
            If Not saved.Any(Function(t) t.FullName = nm AndAlso t.Assembly.GetName().Name = New Reflection.AssemblyName(assemblyName).Name) Then
                Throw New System.Runtime.Serialization.SerializationException(typeName)
            End If
            ' Nothing: the formatter finds the admitted type as before
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Builds MyDocuments + STR_CONFIG_path + str, where str starts with a backslash such as
    ''' "\Temp". The folder, with any missing parents, is created on every call, so callers can
    ''' write into it at once.
    ''' </summary>
    Public Function GetBRIRITECSystemPath(ByVal str As String) As String

        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + STR_CONFIG_path + str

        If System.IO.Directory.Exists(path) = False Then
            System.IO.Directory.CreateDirectory(path)
        End If
        Return path

    End Function

    Private Sub lanCfgLoad()
        Dim path As String
        path = GetBRIRITECSystemPath("\Settings") & "\" & "LANConfig.dat"
        If File.Exists(path) Then
            ' A missing or unreadable file leaves the array as it was. If it is then Nothing, a
            ' one-entry DEFAULT list is made, so both counts are at least 1 after this method.
            GL_LanCfg = CType(LoadFromBinaryFile(path), STR_LAN_CFG())
        End If
        If GL_LanCfg Is Nothing Then
            ReDim GL_LanCfg(0)
            GL_LanCfg(0) = New STR_LAN_CFG()
            GL_LanCfg(0).Name = "DEFAULT"
            GL_LanCfg(0).IPAddress = "192.168.200.169"
        End If
        ' GL_LanCfgCnt is what GetLanCfgIP loops over, so it must stay equal to the array length
        ' whenever GL_LanCfg is replaced.
        GL_LanCfgCnt = GL_LanCfg.Length

        path = GetBRIRITECSystemPath("\Settings") & "\" & "COMConfig.dat"
        If File.Exists(path) Then
            GL_ComCfg = CType(LoadFromBinaryFile(path), STR_COM_CFG())
        End If

        If GL_ComCfg Is Nothing Then
            ReDim GL_ComCfg(0)
            GL_ComCfg(0) = New STR_COM_CFG()
            GL_ComCfg(0).Name = "DEFAULT"
            GL_ComCfg(0).ComPort = "COM1"
            GL_ComCfg(0).PortNo = 1

        End If
        GL_ComCfgCnt = GL_ComCfg.Length
    End Sub
    ''' <summary>
    ''' Saves both connection lists under the same file names lanCfgLoad reads, overwriting the
    ''' previous files.
    ''' </summary>
    Public Sub lanCfgWrite()
        ''リモートIPアドレス
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If System.IO.Directory.Exists(path + STR_CONFIG_path) = False Then
            System.IO.Directory.CreateDirectory(path + STR_CONFIG_path)
        End If


        path = GetBRIRITECSystemPath("\Settings") & "\" & "LANConfig.dat"
        SaveToBinaryFile(GL_LanCfg, path)

        path = GetBRIRITECSystemPath("\Settings") & "\" & "COMConfig.dat"
        SaveToBinaryFile(GL_ComCfg, path)
    End Sub
    ''' <summary>
    ''' Loads the standard and Lite error-message tables for the current gLang; GetSysErrorMsg picks
    ''' between them by controller type. A query with no rows leaves that array unchanged.
    ''' </summary>
    Private Sub sysErrorMsgLoad()
        Dim Mdb As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As System.Data.DataSet
        Dim rowCount, i As Integer

        ds = Mdb.selectMsgData("SysErrorMsg", gLang)
        rowCount = ds.Tables(0).Rows.Count()
        If rowCount > 0 Then
            ReDim GL_SysErrorMsg(0 To rowCount - 1)
            For i = 0 To rowCount - 1
                GL_SysErrorMsg(i).No = DirectCast(ds.Tables(0).Rows(i).Item(0), Long)
                GL_SysErrorMsg(i).Msg = DirectCast(ds.Tables(0).Rows(i).Item(1), String)
            Next i
        End If

        ds = Mdb.selectMsgData("SysErrorMsgLite", gLang)
        rowCount = ds.Tables(0).Rows.Count()
        If rowCount > 0 Then
            ReDim GL_SysErrorMsg_Lite(0 To rowCount - 1)

            For i = 0 To rowCount - 1
                GL_SysErrorMsg_Lite(i).No = DirectCast(ds.Tables(0).Rows(i).Item(0), Long)
                GL_SysErrorMsg_Lite(i).Msg = DirectCast(ds.Tables(0).Rows(i).Item(1), String)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Fills three bit-to-message tables. The bit column is stored as text and converted with
    ''' CUInt, so "16" becomes 16, while non-numeric or negative text throws.
    ''' </summary>
    Private Sub getNGTable()

        Dim Mdb As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As System.Data.DataSet
        Dim rowCount, i, j, k As Integer
        ds = Mdb.selectNGTable("NG_TABLE")

        rowCount = ds.Tables(0).Rows.Count()
        If rowCount > 0 Then
            GL_NGTableCnt = ds.Tables(0).Rows.Count
            ReDim GL_NGTable(0 To GL_NGTableCnt - 1)
            For i = 0 To GL_NGTableCnt - 1
                GL_NGTable(i).Bit = CUInt(DirectCast(ds.Tables(0).Rows(i).Item(0), String))
                GL_NGTable(i).Msg = DirectCast(ds.Tables(0).Rows(i).Item(1), String)
            Next i
        End If

        ds = Mdb.selectNGTable("NG_TABLE2")

        rowCount = ds.Tables(0).Rows.Count()
        If rowCount > 0 Then
            GL_NGTable2Cnt = ds.Tables(0).Rows.Count
            ReDim GL_NGTable2(0 To GL_NGTable2Cnt - 1)
            For j = 0 To GL_NGTable2Cnt - 1
                GL_NGTable2(j).Bit = CUInt(DirectCast(ds.Tables(0).Rows(j).Item(0), String))
                GL_NGTable2(j).Msg = DirectCast(ds.Tables(0).Rows(j).Item(1), String)
            Next j
        End If

        ds = Mdb.selectNGTable("NG_TABLE3")

        rowCount = ds.Tables(0).Rows.Count()
        If rowCount > 0 Then
            GL_NGTable3Cnt = ds.Tables(0).Rows.Count
            ReDim GL_NGTable3(0 To GL_NGTable3Cnt - 1)
            For k = 0 To GL_NGTable3Cnt - 1
                GL_NGTable3(k).Bit = CUInt(DirectCast(ds.Tables(0).Rows(k).Item(0), String))
                GL_NGTable3(k).Msg = DirectCast(ds.Tables(0).Rows(k).Item(1), String)
            Next k
        End If

    End Sub
    ''' <summary>
    ''' The tab array is sized by the ten icons, not by the row count, and row j colours tab j. Once
    ''' the table has any rows it therefore needs at least ten, or Rows(j) throws.
    ''' </summary>
    Private Sub getTabSettingDB()
        Dim Mdb As ModelDataBase
        Dim ds As System.Data.DataSet
        Dim j As Integer

        Dim Icons() As System.Drawing.Icon = New System.Drawing.Icon() { _
                        My.Resources.TabPage01, _
                        My.Resources.TabPage02, _
                        My.Resources.TabPage03, _
                        My.Resources.TabPage04, _
                        My.Resources.TabPage05, _
                        My.Resources.TabPage06, _
                        My.Resources.TabPage07, _
                        My.Resources.TabPage08, My.Resources.TabPage09, _
                        My.Resources.TabPage10 _
            }

        Mdb = ModelDataBase.GetInstance()
        ds = Mdb.selectTabSetting()
        If ds.Tables(0).Rows.Count > 0 Then
            ReDim GL_TabCtrl(0 To Icons.Length - 1)
            For j = 0 To Icons.Length - 1
                GL_TabCtrl(j).Use = 0  ''"0:NA","1:Use"
                ''前景色
                GL_TabCtrl(j).ForeColor = Color.FromArgb(CInt(DirectCast(ds.Tables(0).Rows(j).Item(0), Long)), CInt(DirectCast(ds.Tables(0).Rows(j).Item(1), Long)), CInt(DirectCast(ds.Tables(0).Rows(j).Item(2), Long)))
                ''背景色
                GL_TabCtrl(j).BackColor = Color.FromArgb(CInt(DirectCast(ds.Tables(0).Rows(j).Item(3), Long)), CInt(DirectCast(ds.Tables(0).Rows(j).Item(4), Long)), CInt(DirectCast(ds.Tables(0).Rows(j).Item(5), Long)))
                ' Each tab gets its own clone of the resource icon rather than a shared instance.
                GL_TabCtrl(j).TabPageIcon = CType(Icons(j).Clone(), Icon)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Convert.ToInt32 throws when a width or bit position stored as Long falls outside the Int32
    ''' range.
    ''' </summary>
    Private Sub resultAssignLoad()
        Dim Mdb As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As System.Data.DataSet
        Dim rowCount, i As Integer

        ds = Mdb.selectFasteningResultAssign()
        rowCount = ds.Tables(0).Rows.Count()
        If rowCount > 0 Then
            ReDim GL_ResultAssign(0 To rowCount - 1)
            For i = 0 To rowCount - 1
                GL_ResultAssign(i).Assign = DirectCast(ds.Tables(0).Rows(i).Item(0), String)
                GL_ResultAssign(i).Width = Convert.ToInt32(DirectCast(ds.Tables(0).Rows(i).Item(1), Long))
                GL_ResultAssign(i).BitPos = Convert.ToInt32(DirectCast(ds.Tables(0).Rows(i).Item(2), Long))
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Controller types at or above Handy2000Lite search the Lite table and the rest search the
    ''' standard table. The first matching number wins, and "" is returned when nothing matches. The
    ''' chosen array must already be filled by sysErrorMsgLoad, because its Length is read directly.
    ''' </summary>
    Public Function GetSysErrorMsg(ByVal No As Long, ByVal controllerType As ZenvaLia.Enum_ControllerType) As String
        Dim ret As String = ""
        Dim index, i As Integer
        If controllerType >= Enum_ControllerType.Handy2000Lite Then
            For i = 0 To GL_SysErrorMsg_Lite.Length - 1
                If No = GL_SysErrorMsg_Lite(i).No Then
                    Return GL_SysErrorMsg_Lite(i).Msg
                End If
            Next i
        Else
            For index = 0 To GL_SysErrorMsg.Length - 1
                If No = GL_SysErrorMsg(index).No Then
                    Return GL_SysErrorMsg(index).Msg
                End If
            Next index
        End If

        Return ret
    End Function
    ''' <summary>
    ''' Returns the address of the first entry whose Name equals nm, or "" when none does.
    ''' </summary>
    Public Function GetLanCfgIP(ByVal nm As String) As String
        Dim ret As String = ""

        Dim i As Integer

        For i = 0 To GL_LanCfgCnt - 1
            If nm = GL_LanCfg(i).Name Then
                ret = GL_LanCfg(i).IPAddress
                Exit For
            End If

        Next

        Return ret

    End Function
    ''' <summary>
    ''' A section of "START_DATA" writes to Temp\ZenvaLia2_START_DATA.dat, the same name
    ''' BinaryFileRead uses.
    ''' </summary>
    Sub BinaryFileWrite(ByVal Section As String, ByVal iFile As STR_INIFILE)
        Dim path As String
        path = GetBRIRITECSystemPath("\Temp") & "\" & "ZenvaLia2" & "_" & Section & ".dat"
        SaveToBinaryFile(iFile, path)
    End Sub
    ''' <summary>
    ''' iFile is ByRef. A missing file leaves it unchanged, while an unreadable file or a failed
    ''' cast resets it with Init. The COM port check at the end runs on every path, including the
    ''' missing-file case.
    ''' </summary>
    Sub BinaryFileRead(ByVal Section As String, ByRef iFile As STR_INIFILE)
        Dim path As String
        path = GetBRIRITECSystemPath("\Temp") & "\" & "ZenvaLia2" & "_" & Section & ".dat"
        If File.Exists(path) Then
            Try
                Dim loaded As Object = LoadFromBinaryFile(path)
                If loaded Is Nothing Then
                    iFile.Init()
                Else
                    iFile = CType(loaded, STR_INIFILE)
                End If
            Catch ex As Exception
                iFile.Init()
            End Try
        End If

        ''---- make sure file has been initialized (First start ) -----
        ''*************************************************************
        If iFile.COM1_BAUDRATE Is Nothing Then
            iFile.initComPort()
        End If

    End Sub
    '//****************************************************************************
    '//
    '//	Function Name   : SaveFileNameSelect
    '//  Function Outline: Shows a save dialog and returns the chosen file name,
    '//					  adding the filter's extension when it is missing.
    '//
    '//	Argument        : ByVal Form ,String ,String,String
    '//	Return value	: 1 : Success
    '//  				: 0	: Abend
    '//
    '//****************************************************************************
    Public Function SaveFileNameSelect(ByVal cl As Object, ByVal msg As String, ByRef retFileName As String, ByVal pName As String) As Integer

        Dim SaveFileDialog1 As New SaveFileDialog
        Dim ret As Integer
        Dim i As Integer
        Dim msgs As String
        Dim Ext As String = ""
        Dim Fpass As String
        msgs = msg

        Dim a As String
        Dim v() As String
        Dim FileDir As String
        Dim FileName As String
        Dim work As String
        Ext = ""
        Dim tmpstr As String
        ' For a filter "Text (*.txt)|*.txt", v(1) is "*.txt". The last dot is at index 1, so Ext
        ' becomes "txt". Only the first pattern counts, and a pattern whose dot is at index 0
        ' yields no extension.
        v = msgs.Split("|"c)
        If v.GetLength(0) > 1 Then
            Ext = v(1)
            i = Ext.LastIndexOf(".")
            If i > 0 Then
                Ext = Ext.Substring(i + 1)
                Ext = Ext.ToLower()
            Else
                Ext = ""
            End If
        Else
            Ext = ""
        End If


        ret = 0

        ' An empty retFileName starts from the FILE_FILEDIRECTORY setting; otherwise the previous
        ' name is used. Either way only its directory sets where the dialog opens.
        If retFileName = "" Then
            work = GL_StartIni.FILE_FILEDIRECTORY
        Else
            work = retFileName
        End If

        FileDir = System.IO.Path.GetDirectoryName(work)
        FileName = System.IO.Path.GetFileName(work)
        SaveFileDialog1.FileName = ""

        ' A full path presets just its leaf name, unless it contains "*INIT*", which leaves the
        ' box empty; a bare name is preset as given.
        If pName.IndexOf("\") <> -1 Then

            If pName.IndexOf("*INIT*") = -1 Then
                SaveFileDialog1.FileName = pName.Substring(pName.LastIndexOf("\") + 1)
            End If

        Else
            SaveFileDialog1.FileName = pName
        End If

        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog1.Filter = msg
        ' This assignment replaces the MyDocuments one above, so the folder taken from work is the
        ' one shown.
        SaveFileDialog1.InitialDirectory = FileDir
        If SaveFileDialog1.ShowDialog(cl) = Windows.Forms.DialogResult.OK Then
            Fpass = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName).ToUpper()
            ' Names COM1 to COM255 and LPT1 to LPT255 are compared after upper-casing and removing
            ' the extension. A match shows message 136 and leaves by Exit Function, returning 0
            ' with retFileName unchanged.
            For i = 1 To 255
                tmpstr = "COM" + i.ToString()
                If tmpstr = Fpass Then
                    gMsgOut(136, "")
                    Exit Function
                End If
                tmpstr = "LPT" + i.ToString()
                If tmpstr = Fpass Then
                    gMsgOut(136, "")
                    Exit Function
                End If
            Next
            ' The expected extension is added when it is missing or differs from the chosen one:
            ' "report" becomes "report.txt", "report.csv" becomes "report.csv.txt", and
            ' "report.TXT" is kept because the comparison is lower-case.
            If Ext = "" Then
                retFileName = SaveFileDialog1.FileName
            Else
                a = SaveFileDialog1.FileName
                i = a.LastIndexOf(".")
                If i > 0 Then
                    a = a.Substring(i + 1)
                    a = a.ToLower()
                    If a <> Ext Then
                        retFileName = SaveFileDialog1.FileName + "." + Ext
                    Else
                        retFileName = SaveFileDialog1.FileName
                    End If
                Else
                    retFileName = SaveFileDialog1.FileName + "." + Ext
                End If
            End If
            ret = 1
        End If

        SaveFileNameSelect = ret

    End Function

    '//****************************************************************************
    '//
    '//	Function Name   : OpenFileNameSelect
    '//  Function Outline: Shows an open dialog and returns the chosen file name.
    '//					  
    '//
    '//	Argument        : 
    '//	Return value	: 1 : Success
    '//  				: 0	: Abend
    '//
    '//****************************************************************************
    Public Function OpenFileNameSelect(ByVal cl As Object, ByVal msg As String, ByRef retFileName As String, ByVal iniFileName As String) As Integer

        ' The dialog opens in the directory of iniFileName and presets its leaf name unless that
        ' name contains "*INIT*". On OK, retFileName receives the chosen path and 1 is returned;
        ' otherwise the result is 0 and retFileName is left as it was.
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim ret As Integer


        ret = 0

        Dim work As String = iniFileName


        Dim FileDir As String = System.IO.Path.GetDirectoryName(work)
        Dim FileName As String = System.IO.Path.GetFileName(work)

        If FileName.IndexOf("*INIT*") = -1 Then
            OpenFileDialog1.FileName = FileName
        End If
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog1.Filter = msg

        ' This replaces the MyDocuments directory set two lines above, so the folder from
        ' iniFileName is the one that takes effect.
        OpenFileDialog1.InitialDirectory = FileDir
        If OpenFileDialog1.ShowDialog(cl) = Windows.Forms.DialogResult.OK Then
            retFileName = OpenFileDialog1.FileName
            ret = 1
        End If

        OpenFileNameSelect = ret

    End Function


End Module
