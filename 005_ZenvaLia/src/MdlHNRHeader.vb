Imports ZenvaLia.MdlHNRHeader
Imports Hnr2K
Imports ZenvaLia.Models

Public Module MdlHNRHeader
    Public gSplashClose As Integer
    Public blnDebugFlag As Boolean


    ''' <summary>
    ''' True = Beta, False = Release
    ''' </summary>
    Public CONST_TOGGLE_TYPE As clsHNR2KDataConstants.enmToggleType
    ''' <summary>  
    ''' VERSION FOR ENGINE TYPE
    ''' </summary>    
    Public CONST_MAJOR As Integer  ' <- SYSTEM FILE VERSION    
    ''' <summary>
    ''' VERSION TO TYPE OF HANDY2000LITE
    ''' </summary>
    Public CONST_MINOR As Integer  ' <- SYSTEM FILE VERSION       
    ''' <summary>
    ''' EDITION VERSIONS ON THE C# EH2_STAND ALONE
    ''' </summary>  
    Public CONST_BUILD As Integer  ' <- SYSTEM FILE VERSION  
    ''' <summary>
    ''' FOR FILESYSTEM VERSION REVISED MEMORANDUM  
    ''' </summary>    
    Public Const CONST_BETA As String = ""
    ''' <summary>
    ''' MASTER SPINDLE PUTS VALUE PREVENTION  
    ''' </summary>    
    Public Const ID_MASTER As Integer = 0

    ''' <summary>
    ''' For export version number array
    ''' </summary>
    Public Export_MAJOR(2) As Integer   ''(EH2: 0, EH2_Handy2000Lite: 1, EH2_Handy2000Cordless: 2)    

    ''' <summary>
    ''' For export version number array
    ''' </summary>
    Public Export_MINOR(2) As Integer   ''(EH2: 0, EH2_Handy2000Lite: 1, EH2_Handy2000Cordless: 2)

    ''' <summary>
    ''' For export version number array
    ''' </summary>
    Public Export_BUILD(2) As Integer ''(EH2: 0, EH2_Handy2000Lite: 1, EH2_Handy2000Cordless: 2)

    ''' <summary>
    ''' For export FileSystemVersion array
    ''' </summary>
    Public Export_FileSystemVersion(2) As String

    ''' <summary>
    ''' For export FileSystemVersion_Zigbee
    ''' </summary>
    Public Export_FileSystemVersion_Zigbee(2) As String

    ''' <summary>
    ''' Name of USB
    ''' </summary>    
    Public Const CONST_USB_NAME As String = "USB"
    ''' <summary>
    ''' Pulse driver specifications
    ''' </summary>    
    Public Const STR_NAME_INLBS As String = "in.lbs"
    ''' <summary>
    ''' Pulse drive times
    ''' </summary>    
    Public Const INT_VAL_INLBS As Integer = 3
    ''' <summary>
    ''' The lines of CSV files
    ''' </summary>    
    Public Const EOR_SHEET_MONI_FILE_MAX As Integer = 655

    Public Const CONST_VersionCheck_DriveSlope As Integer = 3 ' 3.00

    ''' <summary>
    ''' Project number color: 1, 2, 3
    ''' </summary>
    Public projectColor() As Drawing.Color ' 0-> Transparent others -> gInitIni.ProjectColor(Index - 1)

    ''' <summary>
    ''' Project number color: 1, 2, 3
    ''' </summary>
    Public projectForeColor() As Drawing.Color ' 0-> Transparent others -> gInitIni.ProjectFontColor(Index - 1)

    ''' <summary>
    ''' HNRFILE_ - For Customer Image File
    ''' Project No. - Agency Data
    ''' </summary>
    Public Const FILE_FILEDIRECTORY_HEAD As String = "HNRFILE_"

    Public Const STR_NEW_PROJECT As String = "NEW PROJECT"
    ''' <summary>
    ''' EH2_FasResult_
    ''' Project No. - History Data
    ''' </summary>
    Public Const FILE_DATARESULT_HEAD As String = "EH2_FasResult_"

    ''' <summary>
    ''' EH2_FasMonitor_
    ''' Project No. - Hourly Data
    ''' </summary>
    Public Const FILE_MONITORRESULT_HEAD As String = "EH2_FasMonitor_"

    ''' <summary>
    ''' EH2_TrqCurveHistory_
    ''' Project No. - Torque Curve World
    ''' </summary>
    Public Const FILE_DATACURVEHISTORY_HEAD As String = "EH2_TrqCurveHistory_"

    ''' <summary>     
    ''' EH2_TrqCurveHistoryPic_
    ''' Project No. - Torque Figure Data
    ''' </summary>
    Public Const FILE_DATACURVEHISTORYPIC_HEAD As String = "EH2_TrqCurveHistoryPic_"

    ''' <summary>     
    ''' EH2_TrqCurveMonitor_
    ''' Project No. - Dynamic Waveform Data
    ''' </summary>
    Public Const FILE_DATACURVE_HEAD As String = "EH2_TrqCurveMonitor_"

    ''' <summary>     
    ''' EH2_TrqCurveMonitorPic_
    ''' Project No. - Historical Waveform Active
    ''' </summary>
    Public Const FILE_DATACURVEPIC_HEAD As String = "EH2_TrqCurveMonitorPic_"

    ''' <summary>
    ''' EH2_SysError_
    ''' Project No. - Error Data
    ''' </summary>
    Public Const FILE_SYSTEMNG_HEAD As String = "EH2_SysError_"

    ''' <summary>
    ''' EH2_MainteLog_
    ''' Project No. - Maintenance Log Data
    ''' </summary>
    Public Const FILE_MENTENANCELOG_HEAD As String = "EH2_MainteLog_"

    ''' <summary>     
    ''' EH2_StaResult_
    ''' Project No. - Statistical Data
    ''' </summary>
    Public Const FILE_STATISTICSRESULT_HEAD As String = "EH2_StaResult_"

    ''' <summary>     
    ''' EH2_StatResultPic_
    ''' Project No. - Statistical Images
    ''' </summary>
    Public Const FILE_STATISTICSRESULT_PIC_HEAD As String = "EH2_StaResultPic_"

    ''' <summary>     
    ''' EH2_LQICheck_
    ''' Project No. - LQI Data
    ''' </summary>
    Public Const FILE_DATALQIRESULT_HEAD As String = "EH2_LQICheck_"

    ''' <summary>     
    ''' EH2_EnergyScan_
    ''' Project No. - Energy Data
    ''' </summary>
    Public Const FILE_DATAENERGYSCAN_HEAD As String = "EH2_EnergyScan_"

    ''' <summary>     
    ''' Private
    ''' </summary>
    Public Const SPECIALUSER As String = "administrator"
    Public Const SPECIALUSER_PASS As String = "<SPECIAL_USER_PASSWORD>"
    Public Const ADDDEFINIFILENAME As String = "AddressDEF.ini"


    'Limited branch.
    '-------------------------------------------
    Public Const PROJECTCNTMAX As Integer = 10      ' Project 
    ''' <summary>
    ''' Project.Spindle has SPINDLECNTMAX + 1 slots, and spindles 0 to 9 are initialized.
    ''' </summary>
    Public Const SPINDLECNTMAX As Integer = 10      ' Spindle
    ''' <summary>
    ''' Arrays sized with ReDim(CHCNTMAX) hold CHCNTMAX + 1 entries, and their init loops cover 0 to
    ''' CHCNTMAX - 1.
    ''' </summary>
    Public Const CHCNTMAX As Integer = 99           ' Channel
    Public Const JOBCNTMAX As Integer = 99          ' Job
    ''' <summary>
    ''' STR_JOB.Init allocates 31 step slots and initializes this many of them.
    ''' </summary>
    Public Const JOBSTEPCNTMAX As Integer = 30      ' Job Step 
    'Tray torque check
    Public Const TRACEJOBCNTMAX As Integer = 99          ' TraceJob      
    ''' <summary>
    ''' Trace jobs keep 64 step slots, of which this many are initialized. IsAssignExItem64 also
    ''' uses this value as its last index, 63.
    ''' </summary>
    Public Const TRACEJOBSTEPCNTMAX As Integer = 63      ' TraceJob Step
    ''' <summary>
    ''' Yield value fasteninv method is six times (6) (for Hnr2K.dll xMem),
    ''' but from the RS Hnr2K.dll is 52 times (13x4)
    ''' </summary>
    Public Const YEILD_FASTHENINGMETHOD As Integer = 6

    ''' <summary>
    ''' STR_IDINFO allocates exactly this many ID entries.
    ''' </summary>
    Public Const IDINFOCNTMAX As Integer = 500
    ''' <summary>
    ''' id
    ''' </summary>    
    Public Const IDINFOCNT_TRADITIONAL_MAX = 100


    ''' <summary>
    '''  Maximum & Minimum value of socket in socket tray
    ''' </summary>    
    Public Const SOCKET_MAX_CNT As Integer = 48
    ''' <summary>
    ''' This is the default SocketNumber, and InitParam pre-selects this many positions.
    ''' </summary>
    Public Const SOCKET_MIN_CNT As Integer = 4

    ''' <summary>
    '''  Maximum & Minimum value of socket in socket tray
    ''' </summary>    
    Public Const SOCKET_MAX_CNT_NET_CONNECT As Integer = 24
    Public Const SOCKET_MAX_CNT_REMOTE_CONNECT As Integer = 8


    '  IO Input & Output Number of setting ------
    ''' <summary>
    ''' Output I/O name "OUT" -> Inner Output I/O Number of setting / ""
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STR_IOOUT As String = "OUT"
    ''' <summary>
    ''' Output I/O name "Relay OUT" -> Inner Output(EX) I/O Number of setting / "EX"
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STR_IOOUT_EX As String = "RELAY OUT"
    ''' <summary>
    ''' Output I/O name "Remote OUT" -> Inner Output(RM) I/O Number of setting / "RM"
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STR_IOOUT_RM As String = "REMOTE OUT"
    ''' <summary>
    ''' TCU Output I/O
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STR_IOOUT_TCU As String = "TCU OUT"
    Public Const STR_IOOUT_TCU_EX As String = "TCU EXT OUT"
    Public Const STR_IOOUT_TCU_LED As String = "TCU LED"
    'Inner IO
    Public Const CNTIOINCNTMAX As Integer = 16
    Public Const CNTIOOUTCNTMAX As Integer = 16
    'Relay IO
    Public Const EXIOINCNTMAX As Integer = 4
    Public Const EXIOOUTCNTMAX As Integer = 2
    'Remote IO
    Public Const RMIOINCNTMAX As Integer = 16
    Public Const RMIOOUTCNTMAX As Integer = 16
    ''' <summary>
    ''' TRACE ARM
    ''' </summary>
    Public Const TCUIOINCNTMAX As Integer = 6
    Public Const TCUIOOUTCNTMAX As Integer = 6
    Public Const TCUEXIOINCNTMAX As Integer = 24
    Public Const TCUEXIOOUTCNTMAX As Integer = 24
    Public Const TCUSWCNTMAX As Integer = 3
    Public Const TCULEDCNTMAX As Integer = 3

    Public Const RESULTASSIGNCNTMAX48 As Integer = 48  ' ID 
    ''' <summary>
    ''' A layout has 48 items normally and 64 when the extra inspection-torque items are on, as
    ''' decided by STR_PROJECT.RESULTASSIGNCNTMAX.
    ''' </summary>
    Public Const RESULTASSIGNCNTMAX64 As Integer = 64  ' ID 


    '-----------------------------------------
    Public Const FIELDBUSINBITMAPCNTMAX As Integer = 1008
    Public Const FIELDBUSOUTBITMAPCNTMAX As Integer = 1008

    'Limited branch.
    '-------------------------------------------
#Region "Multi fastening"


    Public Const TRACEFASTENMONIPANELMAX As Integer = 3
    Public Const TRACEFASTENMONIASSIGNPOSMAX As Integer = 99
#End Region

    Public FileExt As Integer
    Public Ver4TCU_IN() As String
    Public Ver4TCU_OUT() As String
    Public Ver4Tim() As String
    '
    Public Const EXT_LINE_SheetCmtExtInp As Integer = 16
    Public Const TCU_LINE_SheetCmtExtInp As Integer = 36
    Public Const TCU_LINE_SheetCmtExtOut As Integer = 34
    Public Const RELAY_LINE_SheetCmtExtOut As Integer = 16
    'IO Area ----------------------------
    Public Const TCU_LINE_SheetCmtIntInp As Integer = 10
    Public Const TCU_LINE_SheetINIO As Integer = 172
    Public Const SOCKET_LINE_SheetINIO As Integer = 183
    Public Const TCU_LINE_SheetOUTIO As Integer = 229
    Public Const CORDLESS_LINE_SheetOUTIO As Integer = 235
    ''' <summary>
    ''' This also sets the default of S_PRM_BATTERY_ERROR_LEVEL in InitCordlessData.
    ''' </summary>
    Public Const InspectionTrq_LINE_SheetOUTIO As Integer = 240
    Public Const SOCKET_LINE_SheetOUTIO As Integer = 249

    ' IN / OUT sheet ---------------------------
    Public Const PFCS_LINE_SheetInsideINIO As Integer = 26
    Public Const LOCK_NC_LINE_SheetInsideINIO As Integer = 4
    ''' <summary>
    ''' This is also the bound of the StateR reset loop in STR_SHEETPOS.Init. StateR has 21 entries,
    ''' so this value must stay at 20 or less.
    ''' </summary>
    Public Const JOB_OFF_LINE_SheetInsideINIO As Integer = 19
    ''' <summary>
    ''' This also sets the defaults of S_PRM_SAFETY_TIME and S_PRM_MLT_SYNC_TIME in
    ''' STR_SYSPARA.Init, so changing it changes those defaults.
    ''' </summary>
    Public Const VIN_STROBE_LINE_SheetInsideINIOas As Integer = 20

    Public TCU_LINE_Fastening_SheetINOUT1 As Integer
    Public TCU_LINE_Fastening_SheetINOUT2 As Integer

    'Manual output sheet -------------------------
    Public PIO_LINE_ManualOutput_SheetCtl As Integer
    Public TCU_LINE_ManualOutput_SheetCtl As Integer


    Public TIM_LINE As Integer
    Public TIM_LINE_10_15_COUNT As Integer
    Public VIN_STROBE_ANS_LINE_SheetOutsideOUTIO As Integer
    ' Outside OUT IO sheet ------------------------------
    Public IrDA_COMM_ERROR_LINE_SheetOutsideOUTIO As Integer


    '   V5.05 New output signal addition NEWSIG	*************************************************************************************
    Public NEWSIG_00CD_00CF_IO_SheetInsideOUTData As Integer
    Public NEWSIG_00CD_00CF_FIELDBUS_SheetInsideOUTData As Integer
    Public NEWSIG_00CD_00CF_SELECT_SheetInsideOUTData_COUNT As Integer
    Public NEWSIG_IO_SheetInsideOUTData As Integer
    Public NEWSIG_FIELDBUS_SheetInsideOUTData As Integer
    Public NEWSIG_SELECT_SheetInsideOUTData_COUNT As Integer
    Public CHJOB_IO_SheetInsideINData As Integer
    Public CHJOB_FIELDBUS_SheetInsideINData As Integer
    Public CHJOB_SELECT_SheetInsideINData_COUNT As Integer
    Public RemoteIO_ManualOutput_SheetCtl As Integer

    ' Serial port Setting ------------------
    Public Const COM_PARI As Integer = 2
    Public Const COM_DATALEN As Integer = 1
    Public Const COM_STOPBIT As Integer = 0

    Public Const COM_1ST_BAUD As String = "115200"
    Public Const COM_1ST_DATA As String = "8"
    Public Const COM_1ST_STOP As String = "1"
    Public Const COM_1ST_PARI As String = "Even"
    Public COM_1ST_DTR As Boolean
    Public COM_1ST_RTS As Boolean

    Public Const COM_2ND_BAUD As String = "38400"
    Public Const COM_2ND_DATA As String = "8"
    Public Const COM_2ND_STOP As String = "1"
    Public Const COM_2ND_PARI As String = "Even"
    Public COM_2ST_DTR As Boolean
    Public COM_2ST_RTS As Boolean
    '

    Public LAN_NODATA As String
    Public LAN_NETMASK As String
    Public LAN_GATEWAY As String
    Public LAN_DNS As String

    'File result agency  ID № - - channel - Num - years - month - number - / - horse / 
    ' Torque value - Corner value - VIN - Job name 
    Public Const RA_ID As Integer = 0
    Public Const RA_CH As Integer = 1
    Public Const RA_CNT As Integer = 2
    Public Const RA_DATE As Integer = 3
    Public Const RA_RES As Integer = 4
    Public Const RA_FTRQ As Integer = 5
    Public Const RA_FANG As Integer = 6
    Public Const RA_VIN As Integer = 7
    Public Const RA_JOB As Integer = 8
    Public Const RA_PKTRQ As Integer = 12

    ''' <summary>
    ''' These are item positions in the layout built by STR_RESULTASSIGNINFO.Init, where 35 is the
    ''' tool model and 36 is the system error number.
    ''' </summary>
    Public Const RA_TOOL_MODEL As Integer = 35
    Public Const RA_SYS_ERR_No As Integer = 36
    ''' <summary>
    ''' Index 38 is judge 2 in STR_RESULTASSIGNINFO.Init.
    ''' </summary>
    Public Const RA_JUDGE2 As Integer = 38
    ''' <summary>
    ''' This is the same index, 46, that STR_RESULTASSIGNINFO.Init records in iIndexMSPJudg.
    ''' </summary>
    Public Const RA_JUDGE3 As Integer = 46
    ''' <summary>
    ''' This is the last item of the 48-item layout, and STR_RESULTASSIGN.Init fills items 0 to
    ''' RA_MCH.
    ''' </summary>
    Public Const RA_MCH As Integer = 47
    ' 
    Public Const BIT_SPACE As UInteger = &H80000000UI
    Public Const TYP_H_BYTE As Integer = &H1
    Public Const TYP_L_BYTE As Integer = &H2
    Public Const TYP_CHAR32 As Integer = &H4
    Public Const TYP_DATE As Integer = &H8
    ''' <summary>
    ''' This is TYP_H_BYTE Or TYP_L_BYTE (1 Or 2 = 3). TYP_CHAR32 and TYP_DATE sit on their own
    ''' bits, 4 and 8, so they can be combined with it.
    ''' </summary>
    Public Const TYP_ALLBIT As Integer = &H3

    ''' <summary>
    ''' Each name begins with a backslash. Join it to a folder path that has no trailing separator,
    ''' or the separator is doubled.
    ''' </summary>
    Public Const PRINT_ConnectionInfomation As String = "\Print_ConnectionInfomation.dat"
    Public Const PRINT_SystemInfomation As String = "\Print_SystemInfomation.dat"
    Public Const PRINT_SystemParameter As String = "\Print_SystemParameter.dat"
    Public Const PRINT_ProgramParameter As String = "\Print_ProgramParameter.dat"
    Public Const PRINT_MultiChannelParameter As String = "\Print_MultiChannelParameter.dat"
    Public Const PRINT_Job As String = "\Print_Job.dat"
    Public Const PRINT_TraceJob As String = "\Print_TraceJob.dat"
    Public Const PRINT_PLCRadder As String = "\Print_PLCRadder.dat"
    Public Const PRINT_MentenanceLog As String = "\Print_MentenanceLog.dat"
    Public Const PRINT_FasteningResultMonitor As String = "\Print_FasteningResultMonitor.dat"
    Public Const PRINT_FasteningResultHistory As String = "\Print_FasteningResultHistory.dat"
    Public Const PRINT_TorqueCurveMonitor As String = "\Print_TorqueCurveMonitor.dat"
    Public Const PRINT_TorqueCurveHistory As String = "\Print_TorqueCurveHistory.dat"
    Public Const PRINT_SystemErrorHistory As String = "\Print_SystemErrorHistory.dat"
    Public Const PRINT_StatisticsHistory As String = "\Print_StatisticsHistory.dat"
    Public Const PRINT_IOAssign As String = "\Print_IOAssign.dat"
    Public Const PRINT_FieldbusIOAssign As String = "\Print_FieldbusIOAssign.dat"
    Public Const PRINT_VINFunctionAssign As String = "\Print_VINFunctionAssign.dat"
    Public Const PRINT_FasteningResultItemAssign As String = "\Print_FasteningResultItemAssign.dat"
    Public Const PRINT_WorkData As String = "\Print_WorkData.dat"
    Public Const PRINT_SocketTrayParameter As String = "\Print_SocketTrayParameter.dat"

    ' Message file name setting
    Public Const MSGDAT_ConstantData As String = "\ConstantData.dat"


    ''' <summary>
    '''  NGTableAll 
    ''' </summary>    
    Public gTreeViewMsg() As String

    'Judge Data Format (VERSION 1.02)
    Public gJUDGE_FILE_FORMAT As Integer

    '	欄外改頁の対象行   ( 0, 空白基準 )
    Public gSortBreak As Integer

    ' To display the condition which I set 
    Public gCHNameType As Integer

    '
    Public gPLCLadderPageScale As Single = 1.0!
    'Monitor display target drive display Java viewing applet parameters are not transmitted to the program 
    Public gVerifySystemInfo As Integer

    '   V5.05 IO  *************************************************************************************
    '  ID - IO

#Region "TCU Deploy"
    'IN
    Public geoSTR_VIO_IN() As STR_VIO
    Public ghd_VIO_IN() As String
    'OUT
    Public geoSTR_VIO_OUT() As STR_VIO
    Public ghd_VIO_OUT() As String
#End Region

    Public strS_PRM_ID_POSITION As String
    Public intS_PRM_ID_POSITIONLength As Integer

#Region "Trace robot arm"
    Public Const CNT_TRACEARM_OFFSET_MAXLIM As Integer = 20000
    ''' <summary>
    ''' The TCU offset fields are Int16 (-32768 to 32767), so these limits fit.
    ''' </summary>
    Public Const CNT_TRACEARM_OFFSET_MINLIM As Integer = -20000
    Public Const CNT_MAX_ADDR As Integer = 230
#End Region

    Public Const CAL_CHECK_BASE_VAL_HANDY2000LITE As Int64 = 7000
    Public dblPercentData() As Double
    Public DCML_UNIT_EQUIVALENT() As Decimal
    Public DCML_UNIT_REBATE As Decimal

    Public Const CNT_MAX_VIO As Integer = 250
    Public geoSTR_FIELDBUS_TYPE() As STR_FIELDBUS_TYPE
    Public geoSTR_FIELDBUS_TYPE_Handy2000Lite() As STR_FIELDBUS_TYPE

    Public Const MAX_MULTI_CHANNEL As Integer = 8
    Public Const MAX_MULTI_CH_RSLT As Integer = 9
    Public Const ENUM_REMOTEIO_MOUNT_OFF As String = "0"
    Public Const ENUM_REMOTEIO_MOUNT_ON As String = "1"


    'Project file name
    Public Const STR_PROJECT_PFileName_NONE As String = ""
    Public Const STR_PROJECT_PFileName_OpenProject As String = "1"
    Public Const STR_PROJECT_PFileName_NewProject As String = "2"

    'Register use flag Thread Switch
    Public GL_ThreadSw As Integer ' 0 = stop, 1 = start
    ''' <summary>
    '''  1 page Row number custom for Excel output function 
    ''' </summary>
    ''' <remarks></remarks>
    Public Const gEorPageRows As Integer = 100

    Public GL_Wait As Integer   'Timeout value   

    Public GL_StartIni As STR_INIFILE
    Public GL_InitIni As STR_INIFILE


    ''' <summary>
    ''' Public type of value refers to all the values in the module 
    ''' Even if call other module in the module or you can set the value 
    ''' </summary>    
    ''' <remarks></remarks>
    Public GL_System As STR_SYSTEM


    ''' <summary>
    ''' Block0 number data storage
    ''' </summary>    
    Public GL_ToolModelCnt As Integer
    Public GL_ToolModel() As STR_TOOLMODEL

    ' Setting of IP address and port number which can be used as Internet
    Public GL_LanCfgCnt As Integer
    Public GL_LanCfg() As STR_LAN_CFG

    ''' <summary>
    ''' Open enough namespace for actually storing data in 
    ''' </summary>    
    Public GL_ComCfgCnt As Integer
    Public GL_ComCfg() As STR_COM_CFG

    ''' <summary>
    ''' Open enough namespace for actually storing data in 
    ''' </summary>    
    Public GL_SysErrorMsg() As STR_SYSERRORMSG


    ''' <summary>
    ''' Open enough namespace for actually storing data in 
    ''' </summary>    
    Public GL_SysErrorMsg_Lite() As STR_SYSERRORMSG

    Public GL_NGTableCnt As Integer
    Public GL_NGTable() As STR_NGTABLE
    Public GL_NGTable2Cnt As Integer
    Public GL_NGTable2() As STR_NGTABLE

    Public GL_NGTable3Cnt As Integer
    Public GL_NGTable3() As STR_NGTABLE
    Public GL_ResultAssign() As STR_FASTENINGRESULTASSIGN
    ''' <summary> 
    ''' Standard   8N m 
    ''' </summary>                    
    ''' <remarks></remarks>
    Public GL_HelpFile1 As String
    Public GL_BpsTbl() As String
    Public GL_PariTbl() As String
    Public GL_DataLenTbl() As String
    Public GL_StopBitTbl() As String

    ''' <summary>
    ''' 1 : Level - 1 ( Normal ) -  OFF Button : display 
    ''' 2 : Level - 2 ( MAName ) -  OFF Button : display 
    ''' </summary>    
    ''' <remarks></remarks>
    Public GL_UserLevel As Integer

    Public GL_DownloadPro As STR_PROJECT
    Public GL_VerifyPro As STR_PROJECT

    'From 
    Public GL_CopyProFrom As STR_PROJECT
    'Save
    Public GL_CopyProTo As STR_PROJECT

    Public GL_StartArgv As String

    Public GL_CloseFlag As Boolean

    'tree data copy save etc
    Public PnTrqData(,) As String
    Public PnAngData(,) As String

    Public PnJobData(,) As String
    Public PnRdnData(,) As String
    Public PnCtData(,) As String
    Public PnJugData(,) As String
    Public PnLimitData(,) As String
    Public PnSelectData(,) As String
    'Connection status when the transmission does not allow the screen to display the controls are disabled so access to forms 
    Public GL_TabCtrl() As STR_TABCTRL
    ' [Property] MODBUS ClassCoil address MAX    
    Public Const FOR_MODBUS_CLASS_COIL_ADR_MAX As String = "802F"
    ' [Property] MODBUS ClassInputStatus address MAX    
    Public Const FOR_MODBUS_CLASS_INPUT_STATUS_ADR_MAX As String = "4FF"
    ' [Property] MODBUS ClassInputRegister address MAX    
    Public Const FOR_MODBUS_CLASS_INPUT_REGISTER_ADR_MAX As String = "810F"
    ' [Property] MODBUS ClassHoldRegister address MAX    
    Public Const FOR_MODBUS_CLASS_HOLD_REGISTER_ADR_MAX As String = "8100"
    ' [Property] MODBUS ClassExtMF mFno MAX    
    Public Const FOR_MODBUS_CLASS_EXTMF_mFno_MAX As String = "52"
    ' [Property] MODBUS ClassExtFM address MAX    
    Public Const FOR_MODBUS_CLASS_EXTFM_ADR_MAX As String = "FFFF"

    ''' <summary>
    ''' In Boot mode and in-application mode by returning a integer representation.
    ''' </summary>    
    Public COIL_ADR_MAX As Integer
    ''' <summary>
    ''' In Boot mode and in-application mode by returning a integer representation.
    ''' </summary>    
    Public INPUT_STATUS_ADR_MAX As Integer
    ''' <summary>
    ''' In Boot mode and in-application mode by returning a integer representation.
    ''' </summary>    
    Public INPUT_REGISTER_ADR_MAX As Integer
    ''' <summary>
    ''' In Boot mode and in-application mode by returning a integer representation.
    ''' </summary>    
    Public HOLD_REGISTER_ADR_MAX As Integer
    ''' <summary>
    ''' In Boot mode and in-application mode by returning a integer representation.
    ''' </summary>    
    Public EXTMF_mFno_MAX As Integer
    ''' <summary>
    ''' In Boot mode and in-application mode by returning a integer representation.
    ''' </summary>    
    Public EXTFM_ADR_MAX As Integer

    ' Monitor while parameter transfer transaction timeout monitoring maximum time (seconds)
    ' By converting it into msec units, We holds the number of retry 
    ' by comparison whether the timeout has expired, To exit the transfer routine that is running. 
    Public Const MONITOR_ERROR_TIME_SEC As Integer = 30
    ' Monitor while parameter transfer thread sleep time (milliseconds)    
    Public Const MONITOR_WAIT_TIME_MSEC As Integer = 100

    ''' <summary>
    ''' Connection port MODBUS user defined ( MODBUS -only full-duplex -RS232C/422 -485 I. )- before polling / response wait time (msec unit)  
    ''' </summary>    
    Public MODBUS_COM_WAIT As Integer = 3000
    ''' <summary>
    ''' Connection port MODBUS user defined ( MODBUS -only full-duplex -RS232C/422 -485 I. )- the polling / response interval (msec unit)    
    ''' </summary>
    Public MODBUS_COM_RETRYINTERVAL As Integer = 3000

    ''' <summary>
    '''  Connection port MODBUS user defined ( MODBUS -only full-duplex -RS232C/422 -485 I. )- the number of polling / response retries   
    '''</summary>    
    Public MODBUS_COM_RETRYCNT As Integer = 3

    ''' <summary>
    ''' Connection port MODBUS user defined ( MODBUS LAN- fixed value ) - the polling / response timeout interval (msec unit)    
    ''' </summary>
    Public Const MODBUS_LAN_WAIT As Integer = 3000

    ''' <summary>
    ''' Connection port MODBUS user defined ( MODBUS LAN- fixed value ) - the polling / response interval (msec unit)    
    ''' </summary>
    Public Const MODBUS_LAN_RETRYINTERVAL As Integer = 3000

    ''' <summary>
    ''' Connection port MODBUS user defined ( MODBUS LAN- fixed value ) - the number of polling / response retries   
    '''</summary>    
    Public Const MODBUS_LAN_RETRYCNT As Integer = 3

    'print out ----------------------------------------------------------------
    Public GL_PrintFontName As String
    'A4 Sheet of paper in the stripe available number of characters (square) give. When it crosses a column, page is changed 
    Public PRT_MAX_COULMN As Integer
    Public LIST_ON_SW() As String
    Public LIST_USE_SW() As String
    Public LIST_VALID_SW() As String


    ''' <summary>
    ''' From 
    ''' </summary>    
    Public LIST_S_PRM_SPAN_SELECT() As String

    'Angle
    Public LIST_S_PRM_ANG_SPAN_SELECT() As String
    'Channel Type    
    Public LIST_S_PRM_CH_CONT_SELECT() As String
    'ID
    Public LIST_S_PRM_ID_SELECT() As String

    'counter target
    Public LIST_S_PRM_COUNTER() As String

    'execution traces in  
    Public LIST_S_PRM_TRC_SAMPLE() As String
    'trace method
    Public LIST_S_PRM_TRC_START_POINT() As String
    'Trace completion
    Public LIST_S_PRM_TRC_OVER() As String

    'PLC type
    Public LIST_S_PRM_PLC_TYPE() As String

    'Software DipSW1 bit2
    Public LIST_S_PRM_PC1_SELECT() As String

    Public LIST_S_PRM_PC1_LITE_SELECT() As String

    'Software DipSW3 bit0
    Public LIST_S_PRM_PC2_SELECT() As String
    Public LIST_S_PRM_PC2_DATA_OUT() As String

    'Field Bus Type
    Public LIST_S_PRM_FIELD_TYPE() As String
    'Field Bus Output data type
    Public LIST_S_PRM_FIELD_BYTE_ORDER() As String

    ''' <summary>
    ''' SW2-Bit-t Changeover Switch
    ''' </summary>
    ''' <remarks></remarks>
    Public LIST_S_PRM_TOOL_SW_SELECT() As String

    'CordlessTX Power
    Public LIST_S_PRM_WIRELESS_TX_POWER() As String

    'CordlessTX LQI
    Public LIST_S_PRM_WIRELESS_COMM_ERROR_SELECT() As String

    'TraceArm Length Table　
    Public LIST_S_PRM_TABLE_SELECT() As String

    'TraceArm ArmType　
    Public LIST_S_PRM_ARM_TYPE() As String

    'Drive control method
    Public LIST_CH01_47_DRIVE_MODE_SELECT() As String
    'Drive Control Select
    Public LIST_CH01_52_DRIVE_CONTROL_SELECT() As String
    'Counter   Count of type
    Public LIST_CH01_79_COUNTER_TYPE() As String
    'Count method 
    Public LIST_CH01_81_COUNTER_METHOD() As String
    'Direction
    Public LIST_CH01_82_DIRECTION() As String
    'Data out
    Public LIST_CH01_93_DATA_OUT() As String
    'Run down angle
    Public LIST_CH01_94_RUNDOWN_ANGLE() As String

    'Job Count End Method
    Public LIST_JOB_COUNT_END_METHOD() As String

    'Job Line Control Select
    Public LIST_JOB_LINE_CONTROL_SELECT() As String

    'Job Repeat Job
    Public LIST_JOB_REPEAT_JOB() As String

    'Job Tool Loosing
    Public LIST_JOB_TOOL_LOOSING() As String

    'Job Step Continue
    Public LIST_JOB_STEP_CONTINUE() As String

    'Job Tool Locked
    Public LIST_JOB_TOOL_LOCKED() As String

    'Job End Position
    Public LIST_JOB_END_POSITION() As String

    ' Data definitions until the maximum error code is displayed past errors
    Public LIST_SYS_ERR_RIREKI_FLD_SZ() As Integer
    Public LIST_SYS_ERR_RIREKI_FLD_VS_CLM() As Integer
    Public LIST_SYS_ERR_HEAD() As String


    ' Define maintenance log up to last column 
    Public LIST_MENTE_LOG_FLD_SZ() As Integer
    Public LIST_MENTE_LOG_FLD_VS_CLM() As Integer
    Public LIST_MENTE_LOG_HEAD() As String
    Public LIST_MENTE_LOG_HEAD2() As String
    ''' <summary>
    ''' Standard description: Column width
    ''' </summary>    
    Public LIST_EOR_RESULT_FLD_SZ64() As Integer
    ''' <summary>
    ''' Standard description: Column width
    ''' </summary>    
    Public LIST_EOR_RESULT_FLD_SZ48() As Integer
    'Graph color definitions
    Public Const COL_NON As Integer = 0   'None
    Public Const COL_SPC As Integer = 1
    Public Const COL_OK As Integer = 2
    Public Const COL_NG As Integer = 3
    Public Const COL_LNG As Integer = 4
    Public Const COL_HNG As Integer = 5
    Public Const COL_1CNT As Integer = 6  '1
    Public Const COL_NXCNT As Integer = 7 'Nx
    Public Const COL_NG_JDG3 As Integer = 8  'NG3
    Public Const COL_NG_SYSERR As Integer = 9  'NG
    Public Const COL_NG_POS As Integer = 10
    Public gGridColor() As Drawing.Color

    Public TREND_MONITOR() As String = {"OFF", "ON"}
    Public COUNT_METHOD_B() As String = {"OFF", "ON"}

    ''' <summary>
    ''' Socket Tray sheet position
    ''' </summary>    
    <Serializable()> Public Structure STR_SHEETPOS
        '   State cell position
        Public StateR() As Integer
        '   Start cell position
        Public StartR() As Integer
        '   End cell position
        Public EndR() As Integer
        ''' <summary>
        ''' Each array has 21 entries, 0 to 20.
        ''' </summary>
        Public Sub Init()
            ReDim StateR(20)
            ReDim StartR(20)
            ReDim EndR(20)
            ' The loop bound is JOB_OFF_LINE_SheetInsideINIO (19). StateR(0) to StateR(19) start
            ' at -1, while StateR(20) and every StartR and EndR entry stay 0.
            For Cnt As Integer = 0 To JOB_OFF_LINE_SheetInsideINIO
                StateR(Cnt) = -1
            Next Cnt
        End Sub
    End Structure
    ''' <summary>
    ''' File read from STR_INIFILE type
    ''' </summary>    
    <Serializable()> Public Structure STR_INIFILE
        ''' <summary>
        ''' This structure is marked Serializable, so renaming, retyping or removing a field changes
        ''' its serialized form.
        ''' </summary>
        Public DEBUG_FLAG As Integer    '0 : Normal , (&HBA98)=<byu>(=40600)=(40KB)  
        Public UPLOAD_FLAG As Integer    '0 : Normal , (&HBA98*2) = (81200)=(80KB)
        Public DOWNLOAD_PORT As Integer
        Public DOWNLOAD_SEL As Integer
        '
        'Printer settings -----
        'Paper   'A4
        Public PRINT_PAPER As Integer   ' Long Sized:1, A4:9, A3:8

        'Paper orientation
        Public PRINT_ORIENT As Integer    '1  = Hundred Col, 2 = Vartical
        'Printing Setup IsPrinterIsHNR2K, ReportLevel
        Public PRINT_PRE As Integer '(Name Select)
        Public PRINT_NAME As String

        ' Monitor communication keep-alive (seconds) command timeout
        Public COMM_KEEPALIVE As Integer

        ' Time form - tracking monitor thread sleep time (milliseconds) 
        Public MONI_TANDA_TIME As Integer    ' Single basic monitoring screen display thread monitoring multi screen display thread
        '   Monitoring Timing Table
        Public MONI_TIME_TIME As Integer  ' DEVICE net, Profibus etc.. does not work 
        '   Monitoring Timing IO
        Public MONI_IO_TIME As Integer   ' Manual_IO_Output And TRACEARM_IO_Output Monitoring Timing
        '   Monitor Panel Timing
        Public MONI_PANEL_TIME As Integer   '作業画面生成だがJOBタブがあればその画面が生成されある場合枠なし
        '   Monitoring Teaching
        Public MONI_TEACH_TIME As Integer  ' when tube is min location, place it on target position .
        ' Maximum time to move ( msec units )
        Public MONI_TEACH_TIME_OUT As Integer
        'Trace motion monitor
        Public MONI_TRACE_TIME As Integer
        'Trace motion monitor
        Public MONI_TRACE_FR_MON_TIME As Integer
        ' The setting when the security uses a protective blanket        
        Public SECURITY_ON As Integer   '0:none -> setting and function available, 1:tubing regulation available, 2:cycle regulation and tubing regulation avaiable
        Public USER_NAME As String

        ' Communication method ( 1 = TCP - IP, 0 = COM port )
        Public COMM_FLAG As Integer
        '
        Public COMM_IP As String
        Public COMM_USB As Integer  'USB 
        Public COMM_PORTHNR As Integer           ''6565
        'COM link port number
        Public COMM_COMPORT As Integer
        'v COM connection port transfer rate
        Public COMM_BAUDRATE As Integer
        Public COM1_BAUDRATE As String
        Public COM1_DataBits As String
        Public COM1_Parity As String
        Public COM1_StopBit As String
        Public COM1_DTR As Boolean
        Public COM1_RTS As Boolean
        Public COM2_BAUDRATE As String
        Public COM2_DataBits As String
        Public COM2_Parity As String
        Public COM2_StopBit As String
        Public COM2_DTR As Boolean
        Public COM2_RTS As Boolean
        ' Monitor screen position adjustment
        Public ORG_TOP As Integer
        Public ORG_LEFT As Integer
        '        
        Public MR_AUTOSET As Integer
        ' Auto set +1... 101 counter 
        Public MR_RECVTIME As Integer
        Public MR_HOUR0 As Integer
        Public MR_MINUTE0 As Integer
        Public MR_ENABLE0 As Integer '[CHK - 0 ] 1 : Execute
        Public MR_HOUR1 As Integer
        Public MR_MINUTE1 As Integer
        Public MR_ENABLE1 As Integer '[CHK - 1 ] 1 : Execute
        ' Save start time 3 time +2 .. 
        Public MR_HOUR2 As Integer
        Public MR_MINUTE2 As Integer
        Public MR_ENABLE2 As Integer '[CHK - 2 ] 1 : Execute
        ' Save folder
        Public MR_FOLDER As String
        ' File Name
        ' ( + "_Sumi No_ .csv" ) 
        Public MR_HEADER As String
        ' Maximum count at which to save 
        Public MR_COUNT As Integer
        'Save option value 0: do not save, 1: Save
        Public MR_SAVE_SW As Integer

        ' Trace Job Measured value of common data 
        Public DC_RECVSEC As Integer ' Minor
        Public DC_AUTOSET As Integer '+1 +1... 101 counter 
        ' Execution time
        Public DC_RECVTIME As Integer
        ' Save folder + file name ( + "_ serial number_" + "_channel no .csv" ) 
        Public DC_FOLDER As String
        ' Save folder + file name ( + "_ serial number_" + "_channel no .csv" ) 
        Public DC_HEADER As String
        ' %
        Public DC_COUNT As Integer
        'Show measured value of common data dialog line No.
        Public DC_DISPLINE As Integer
        'Option save value 0: do not save, 1: Save
        Public DC_SAVE_SW As Integer
        'Execution VIN
        Public DC_VIN_SW As Integer
        ' Trace curve color
        Public DC_TRQCURVE() As String

        'Execution job / channel options - 0 : treat against all evolution , 1 : 
        Public MR_JOBCH_SW As Integer
        'Selection available job 
        Public MR_JOB_USE() As Integer
        'Selection available channel
        Public MR_CH_USE() As Integer
        'Selection available spindle
        Public MR_SPDL_USE() As Integer

        'Execution job / channel options - 0 : treat against all evolution , 1 : 
        Public DC_JOBCH_SW As Integer
        'Selection available job 
        Public DC_JOB_USE() As Integer
        'Selection available channel
        Public DC_CH_USE() As Integer
        'Selection available spindle
        Public DC_SPDL_USE() As Integer

        ' File Dialog Text 
        '   Save Monitor Result File
        Public FILE_FILEDIRECTORY As String
        '   Save From Controller Parameter Result
        Public FILE_DATARESULT As String
        '   Save From Controller Monitor Result
        Public FILE_MONITORRESULT As String
        '   Save Torque Trend Result
        Public FILE_DATACURVE As String
        Public FILE_DATACURVEPIC As String
        '   Save Torque Trend History
        Public FILE_DATACURVEHISTORY As String
        Public FILE_DATACURVEHISTORYPIC As String
        '   Whether th controller take error information to file
        Public FILE_SYSTEMNG As String
        'Saving maintenance History.
        Public FILE_MENTENANCELOG As String
        'statistical result
        Public FILE_STATISTICSRESULT As String
        'save other files to lqi check
        Public FILE_DATALQIRESULT As String
        'Save other files to Energy Scan
        Public FILE_DATAENERGYSCANRESULT As String
        'IO monitor's selected backgrand's color
        Public FILE_STATISTICSRESULT_PIC As String
        Public IOP_ONCOLOR As String
        Public IOP_OFFCOLOR As String
        ' File cache
        Public FILE_PLCLADDER As String
        ' File cache
        Public FILE_IOALLOC As String
        ' File cache
        Public FILE_FBALLOC As String

        '   V5.05 Panel image change  *************************************************************************************
        Public FILE_PANEL_IMAGE As String
        ' Open the file type selection dialog reference 
        Public SHEETPOS() As STR_SHEETPOS

        'Option value 0 and cancel, 1: Save
        Public FILEOPEN_EXTE As Integer

        ''' <summary>
        ''' COMM_IP is taken from GL_LanCfg(0), so GL_LanCfg must hold at least one entry before
        ''' this runs.
        ''' </summary>
        Public Sub Init()
            ' Ten curve colors are set below in slots 0 to 9, and slot 10 stays Nothing. Colors
            ' are "R,G,B" strings with 0 to 255 per part, and the IOP colors use the same form.
            ReDim DC_TRQCURVE(10)
            ReDim MR_JOB_USE(100)
            ReDim MR_CH_USE(100)
            ReDim MR_SPDL_USE(11)
            ReDim DC_JOB_USE(100)
            ReDim DC_CH_USE(100)
            ReDim DC_SPDL_USE(11)
            DEBUG_FLAG = 0
            UPLOAD_FLAG = 0
            PRINT_PAPER = 1
            PRINT_ORIENT = 1
            PRINT_PRE = 0
            PRINT_NAME = ""
            COMM_KEEPALIVE = 30
            '
            MONI_TANDA_TIME = 200
            MONI_TIME_TIME = 200
            MONI_IO_TIME = 70
            MONI_PANEL_TIME = 200
            MONI_TEACH_TIME = 200
            MONI_TEACH_TIME_OUT = 3000
            '
            MONI_TRACE_TIME = 200
            MONI_TRACE_FR_MON_TIME = 200
            '
            SECURITY_ON = 0
            USER_NAME = ""
            COMM_FLAG = 0
            COMM_IP = GL_LanCfg(0).IPAddress
            COMM_PORTHNR = 6565
            COMM_COMPORT = 0
            COMM_BAUDRATE = 4
            initComPort()
            '
            'Monitor screen position adjustment
            ORG_TOP = 0
            ORG_LEFT = 0
            '
            MR_AUTOSET = 0
            MR_RECVTIME = 200
            MR_HOUR0 = 0
            MR_MINUTE0 = 0
            MR_ENABLE0 = 0
            MR_HOUR1 = 0
            MR_MINUTE1 = 0
            MR_ENABLE1 = 0
            MR_HOUR2 = 0
            MR_MINUTE2 = 0
            MR_ENABLE2 = 0
            MR_FOLDER = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + ""
            ' The monitor-result and curve file names start from the FILE_MONITORRESULT_HEAD and
            ' FILE_DATACURVE_HEAD prefixes.
            MR_HEADER = FILE_MONITORRESULT_HEAD
            MR_COUNT = 10000
            MR_SAVE_SW = 0

            '
            DC_RECVSEC = 5
            DC_AUTOSET = 0
            DC_RECVTIME = 200
            DC_FOLDER = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + ""
            DC_HEADER = FILE_DATACURVE_HEAD
            DC_COUNT = 9000

            DC_DISPLINE = 2
            DC_SAVE_SW = 0
            DC_VIN_SW = 0
            '
            DC_TRQCURVE(0) = "255,0,0"
            DC_TRQCURVE(1) = "0,0,255"
            DC_TRQCURVE(2) = "192,192,0"
            DC_TRQCURVE(3) = "0,255,0"
            DC_TRQCURVE(4) = "255,0,255"
            DC_TRQCURVE(5) = "255,128,0"
            DC_TRQCURVE(6) = "0,255,255"
            DC_TRQCURVE(7) = "255,128,128"
            DC_TRQCURVE(8) = "128,128,255"
            DC_TRQCURVE(9) = "128,128,0"
            '
            MR_JOBCH_SW = 1
            ' New Integer arrays already hold zeros. After these loops, only entry 0 of each use
            ' list is 1.
            For Cnt As Integer = 0 To UBound(MR_JOB_USE) - 1
                MR_JOB_USE(Cnt) = 0
            Next Cnt
            MR_JOB_USE(0) = 1
            For Cnt As Integer = 0 To UBound(MR_CH_USE) - 1
                MR_CH_USE(Cnt) = 0
            Next Cnt
            MR_CH_USE(0) = 1
            For Cnt As Integer = 0 To UBound(MR_SPDL_USE) - 1
                MR_SPDL_USE(Cnt) = 0
            Next Cnt
            MR_SPDL_USE(0) = 1

            DC_JOBCH_SW = 1
            For Cnt As Integer = 0 To UBound(DC_JOB_USE) - 1
                DC_JOB_USE(Cnt) = 0
            Next Cnt
            DC_JOB_USE(0) = 1
            For Cnt As Integer = 0 To UBound(DC_CH_USE) - 1
                DC_CH_USE(Cnt) = 0
            Next Cnt
            DC_CH_USE(0) = 1
            For Cnt As Integer = 0 To UBound(DC_SPDL_USE) - 1
                DC_SPDL_USE(Cnt) = 0
            Next Cnt
            DC_SPDL_USE(0) = 1
            ' Each default dialog path is a file named *INIT* with the matching extension in the
            ' user's Documents folder.
            FILE_FILEDIRECTORY = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".hnr2b"
            FILE_DATARESULT = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_MONITORRESULT = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_DATACURVE = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_DATACURVEPIC = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_DATACURVEHISTORY = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_DATACURVEHISTORYPIC = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_SYSTEMNG = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_MENTENANCELOG = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_STATISTICSRESULT = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_STATISTICSRESULT_PIC = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_DATALQIRESULT = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            FILE_DATAENERGYSCANRESULT = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".csv"
            IOP_ONCOLOR = "152,251,152"
            IOP_OFFCOLOR = "255,255,255"
            FILE_PLCLADDER = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".plc"
            FILE_IOALLOC = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".ioasn"
            FILE_FBALLOC = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".fldbus"

            '   V5.05 Panel image change  *************************************************************************************
            FILE_PANEL_IMAGE = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + "*INIT*" + ".bmp"
            'Socket Tray Sheetpos initialize  .
            ReDim SHEETPOS(4)
            ' SHEETPOS has five entries, 0 to 4, but the loop stops at 3, so SHEETPOS(4) keeps
            ' Nothing arrays.
            For Cnt As Integer = 0 To UBound(SHEETPOS) - 1 Step 1
                SHEETPOS(Cnt).Init()
            Next Cnt

            FILEOPEN_EXTE = 0
        End Sub
        'COM link port-A  
        Public Sub initComPort()
            COM1_BAUDRATE = COM_1ST_BAUD
            COM1_DataBits = COM_1ST_DATA
            COM1_Parity = COM_1ST_PARI
            COM1_StopBit = COM_1ST_STOP
            COM1_DTR = False
            COM1_RTS = False
            COM2_BAUDRATE = COM_2ND_BAUD
            COM2_DataBits = COM_2ND_DATA
            COM2_Parity = COM_2ND_PARI
            COM2_StopBit = COM_2ND_STOP
            COM2_DTR = False
            COM2_RTS = False
        End Sub
    End Structure

    ''' <summary>
    ''' Tool specification information type
    ''' </summary>     
    Public Structure STR_TOOLMODEL
        Implements ICloneable

        ''' <summary>
        ''' MemberwiseClone of a structure whose fields are only strings and plain values, so the
        ''' copy shares nothing that can change.
        ''' </summary>
        Public Function clone() As STR_TOOLMODEL
            Return CType(Me.iClone, STR_TOOLMODEL)
        End Function

        Public Function iClone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone
        End Function

        Public strModel As String
        Public strType As String
        Public dblGearRatio As Double
        Public dblExtRatio As Double
        Public lngRateTRQ As Int64
        Public lngMotorSpeed As Int64
        'Reduction gear ratio
        Public dblDecelerationGearRatio As Double
        'Prohibited pulse output coefficient
        Public dblPulseProhibition As Double
        'Available version range -01487 To describe the rewriting it is FROM TO 
        Public dblVerFrom As Double
        Public dblVerTo As Double
        '

        Public blPulseTool As Boolean
        Public blPulseOnly As Boolean
        Public blOEM As Boolean
        Public isZigbee As Boolean


        Public blUsedByNormal As Boolean
        Public strValidVerNormal As String

        Public blUsedByLite As Boolean
        Public strValidVerLite As String

        Public blUsedByCordless As Boolean
        Public strValidVerCordless As String

        Public IsHighSpeedTool As Boolean

        Public Sub Init()
            strModel = ""
            strType = ""
            dblGearRatio = 0.0
            dblExtRatio = 0.0
            lngRateTRQ = 0
            lngMotorSpeed = 0
            dblDecelerationGearRatio = 0.0
            dblPulseProhibition = 0.0
            dblVerFrom = 0.0
            ' With dblVerFrom at 0 and dblVerTo at 99.00, a new model covers the whole version
            ' range.
            dblVerTo = 99.00
            blPulseTool = False
            blPulseOnly = False
            blOEM = False
            isZigbee = False
            blUsedByNormal = True
            strValidVerNormal = "1000"
            blUsedByLite = True
            strValidVerLite = "0000"
            blUsedByCordless = False
            strValidVerCordless = "9999"
            IsHighSpeedTool = False
        End Sub

    End Structure


    ''' <summary>
    ''' Leader type for data storage 
    ''' </summary>     
    Public Structure STR_PORT
        Public Sw As Integer
        Public Com As STR_COM
        Public Lan As STR_LAN
        Public USB As STR_USB
        Public CName As String
        Public Sub Init()
            Sw = 0
            Com.Port = 0
            Com.Bps = 0
            Com.Pari = 1
            Com.DataLen = 0
            Com.StopBit = 0
            Com.BpsFlag = False
            Com.Dtr = False
            Com.Rts = False
            Lan.IPAddress = ""
            Lan.NetMask = ""
            Lan.Gateway = ""
            Lan.DNS = ""
            With USB
                .Port = 0
            End With
            CName = ""
        End Sub
    End Structure


    ''' <summary>
    ''' System information type
    ''' </summary>    
    Public Structure STR_SYSINFO
        ' Tool series name
        Public strToolType As String
        ' Tool serial number
        Public strToolSerialNum As String
        ' Controller serial number
        Public lngTighteningID As Int64
        ' Reduction gear ratio
        Public dblToolIntGear As Double

        ' Storage By External deceleration ratio 
        ' Storage Data Target numerical values 
        Public dblToolExtGear As Double ' Inputting 
        ' Tool correct answer
        Public intToolInitial0 As Integer
        ' Tool measurement correct answer
        Public intToolCheckValue As Integer
        ' of observation Block0 serial number
        Public strBlock0SerialNum As String
        ' of observation Block0 serial number
        Public strH8SVer As String
        ' of observation Block0 software .
        Public strSHVer As String
        Public strRemoteIOMount As String
        Public strFileSysVer As String

        ' of observation Block0 Controller Type.
        Public strControllerType As String

        Public SoftDipSwFlag As Boolean
        ' of observation Block0 Software Dip Sw1.
        Public SoftDipSw1 As String
        ' of observation Block0 Software Dip Sw2.
        Public SoftDipSw2 As String

        Public Sub Init()
            strToolType = ""
            strToolSerialNum = ""
            lngTighteningID = 0
            dblToolIntGear = 0
            dblToolExtGear = 0
            intToolInitial0 = 0
            intToolCheckValue = 0
            strBlock0SerialNum = ""
            strH8SVer = ""
            strSHVer = ""
            strRemoteIOMount = ""
            strFileSysVer = ""
            strControllerType = ""
            SoftDipSwFlag = False
            SoftDipSw1 = "0000000000000000"
            SoftDipSw2 = "0000000000000000"
        End Sub
    End Structure

    ''' <summary>
    ''' System information type
    ''' </summary>    
    Public Structure STR_CORDLESS_SYSINFO
        ''Radio software version string 
        Public WirelessModuleSoftVer As String
        ''Radio library version string
        Public WirelessModuleLibVer As String
        ' Radio MAC address
        Public WirelessModuleMacAddress As String
        ' Radio 32bit address
        Public WirelessModule32bitAddress As String
        ' of observation Soft Dip Sw1.
        Public ToolSoftVer As String
        ' of observation Soft Dip Sw1.
        Public ToolSoftVer1 As String
        ' of observation Soft Dip Sw2.
        Public ToolSoftVer2 As String
        Public ServoDriverSoftVersion As String
        Public TransBoardSoftVer As String
        ''Radio software version string 
        Public ToolWirelessMdlSoftVer As String
        ' Radio MAC address
        Public ToolWirelessModuleMacAddress As String
        ' Radio 32bit address
        Public ToolWirelessModule32bitAddress As String
        Public bIsUsedRelayUnit As Boolean
        Public RelayUnitSoftVersion As String
        Public RelayUnitSerialNo As String
        Public RelayUnitSelect As Integer


        Public Sub Init()
            WirelessModuleSoftVer = ""
            WirelessModuleLibVer = ""
            WirelessModuleMacAddress = ""
            WirelessModule32bitAddress = ""
            ToolSoftVer = ""
            ToolSoftVer1 = ""
            ToolSoftVer2 = ""
            ServoDriverSoftVersion = ""
            TransBoardSoftVer = ""
            ToolWirelessMdlSoftVer = ""
            ToolWirelessModuleMacAddress = ""
            ToolWirelessModule32bitAddress = ""
            bIsUsedRelayUnit = False
            RelayUnitSoftVersion = ""
            RelayUnitSerialNo = "FFFFFFFF"
            RelayUnitSelect = 0
        End Sub
    End Structure
    Public Structure STR_TRACEARM_SYSINFO
        ' of observation TRACEARM_SYS_INFO.
        Public TCU_READY As Integer
        Public TCU_SERIAL_NUMBER As String
        Public TCU_SOFT_VERSION As String
        Public TCU_COORDINATE_OFFSET_DATA_X As Int16
        Public TCU_COORDINATE_OFFSET_DATA_Y As Int16
        Public TCU_COORDINATE_OFFSET_DATA_Z As Int16
        ' TraceArm eh2
        Public TCU_OFFSET_DATA_CLEAR_FLAG As Boolean
        Public Sub Init()
            TCU_READY = 0
            TCU_SERIAL_NUMBER = ""
            TCU_SOFT_VERSION = ""
            TCU_COORDINATE_OFFSET_DATA_X = 0
            TCU_COORDINATE_OFFSET_DATA_Y = 0
            TCU_COORDINATE_OFFSET_DATA_Z = 0
            TCU_OFFSET_DATA_CLEAR_FLAG = False
        End Sub
    End Structure
    Public Structure STR_PFCS_SETUP
        ' command 4F 00 usrPFCSSelect
        Public Update As Integer
        '   Parameter
        '   PFCS select
        Public PFCS_SELECT As Integer
        '   EH2 port number
        Public EH2_PORT_NUMBER As Integer
        '   MACHINE ID select
        Public MACHINE_ID_SELECT As Integer
        '   Destination IP address1
        Public DESTINATION_IP_ADDRESS1 As Integer
        '   Destination IP address2
        Public DESTINATION_IP_ADDRESS2 As Integer
        '   Destination IP address3
        Public DESTINATION_IP_ADDRESS3 As Integer
        '   Destination IP address4
        Public DESTINATION_IP_ADDRESS4 As Integer
        '   Destination IP address to the port number
        Public DESTINATION_PORT_NUMBER As Integer
        '   Timeout waiting for ACK
        Public TIMEOUT_WAITING_FOR_ACK As Integer
        '   Timeout has not received from the PFCS response
        Public TIMEOUT_RECEIVED_ACK_FROM_PFCS As Integer
        '   Timeout time to connect
        Public TIMEOUT_TIME_TO_CONNECT As Integer
        '   Retry the number of received NAK
        Public RETRY_RECEIVED_NAK As Integer
        '   Retry time-out
        Public RETRY_TIME_OUT As Integer
        '   AVI \ \ Barcode select
        Public AVI_BARCODE_SELECT As Integer
        '
        Public DEVICE_SELECT As Integer
        Public PFCS_MACHINE_ID As String

        ' File setup.
        Public Sub Init()
            Update = 0
            '       Parameter
            '       PFCS Select
            PFCS_SELECT = 0
            '   EH2 port number
            EH2_PORT_NUMBER = 3118
            '   MACHINE ID select
            MACHINE_ID_SELECT = 0
            '   Destination IP address1
            DESTINATION_IP_ADDRESS1 = 0
            '   Destination IP address2
            DESTINATION_IP_ADDRESS2 = 0
            '   Destination IP address3
            DESTINATION_IP_ADDRESS3 = 0
            '   Destination IP address4
            DESTINATION_IP_ADDRESS4 = 0
            DESTINATION_PORT_NUMBER = 20173
            '   Timeout waiting for ACK
            TIMEOUT_WAITING_FOR_ACK = 5
            '   Timeout has not received from the PFCS response
            TIMEOUT_RECEIVED_ACK_FROM_PFCS = 5
            '   Timeout time to connect
            TIMEOUT_TIME_TO_CONNECT = 20
            '   Retry the number of received NAK
            RETRY_RECEIVED_NAK = 3
            '   Retry time-out
            RETRY_TIME_OUT = 3
            '   AVI \ \ Barcode select
            AVI_BARCODE_SELECT = 0
            '   Retrieving the PFCS machine ID data
            DEVICE_SELECT = 0

            PFCS_MACHINE_ID = "----"

        End Sub
    End Structure
    ''' <summary>
    ''' Tools data structure information and the format of communication
    ''' </summary> 
    Public Structure STR_TOOLS_NET_SETUP
        ' command 50 00 usrToolsNetSelect
        Public Update As Integer

        '   Parameter
        '   Tools Select
        Public ToolsNetSel As Integer
        '   Tools net ip address 1
        Public ToolsNetIpAdd1 As Integer
        '   Tools net ip address 2
        Public ToolsNetIpAdd2 As Integer
        '   Tools net ip address 3
        Public ToolsNetIpAdd3 As Integer
        '   Tools net ip address 4
        Public ToolsNetIpAdd4 As Integer
        '   PIM port number
        Public PIMPortNumber As Integer
        '   EH2 port number
        Public EH2PortNumber As Integer
        '   SystemType
        Public SystemType As Integer
        '   SystemNumber
        Public SystemNumber As Integer
        '   StationNumber
        Public StationNumber As Integer
        '   PIM timeout
        Public PIMTimout As Integer
        '   PIM ack wait timeout
        Public PIMAckWaitTimout As Integer
        '   PIM retry timeout
        Public PIMRetryTimeout As Integer
        '   PIM keep alive
        Public PIMKeepAlive As Integer
        ' File setup.
        Public Sub Init()
            Update = 0

            '   Parameter
            '   Tools Select
            ToolsNetSel = 0
            '   Tools net ip address 1
            ToolsNetIpAdd1 = 0
            '   Tools net ip address 2
            ToolsNetIpAdd2 = 0
            '   Tools net ip address 3
            ToolsNetIpAdd3 = 0
            '   Tools net ip address 4
            ToolsNetIpAdd4 = 0
            PIMPortNumber = 20173
            EH2PortNumber = 3118
            SystemType = 3    'EH3 client
            SystemNumber = 1  'EH2 Only one
            StationNumber = 1 ''tightening default
            PIMTimout = 60     'minute
            PIMAckWaitTimout = 5  'sec
            PIMRetryTimeout = 2   'minute
            PIMKeepAlive = 30   'sec
        End Sub
    End Structure
    ''' <summary>
    ''' Socket Tray system information
    ''' </summary>
    Public Structure STR_SOCKET_TRAY_SYS_INFO
        ' Socket Tray Type
        Public SocketTrayType() As String
        '   Socket Tray Serial Number
        Public SocketTraySerial() As String
        '   Socket Tray System Software Version
        Public SocketTraySVer() As String
        '   Initialize.
        Public Sub Init()
            ' Twelve entries, 0 to 11, each start as an empty string.
            ReDim SocketTrayType(11)
            ReDim SocketTraySerial(11)
            ReDim SocketTraySVer(11)
            For Cnt As Integer = 0 To 11
                SocketTrayType(Cnt) = ""
                SocketTraySerial(Cnt) = ""
                SocketTraySVer(Cnt) = ""
            Next Cnt
        End Sub
    End Structure
    ''' <summary>
    ''' Init runs InitSysInfo before InitParam, because InitParam reads SocketNumber to decide how
    ''' many positions start selected.
    ''' </summary>
    Public Structure STR_SOCKET_TRAY_SETUP

        '   Update.
        Public UpdateSysInfo As Integer
        '   Socket Tray setup
        Public UpdatePara As Integer
        '   Socket Tray select.
        Public SocketTraySel As Integer
        '   Socket Tray connection select SelectConnect
        Public SelectConnect As Integer
        '   Socket Tray Socket Name
        Public SocketName() As String
        '   Socket Number
        Public SocketNumber As Integer
        '   Socket Tray select
        Public ModeSelect As Integer
        '   Channel Table
        Public ChannelTable() As Integer
        '   Socket Table
        Public SocketTable() As Integer
        'Sokcet position sel
        Public SocketPosSelTable() As Integer
        '   Initialize.
        Public Sub Init()
            '   Initialize.
            InitSysInfo()
            '   Parameter
            InitParam()
        End Sub
        '   Initialize( System Information )
        Public Sub InitSysInfo()
            '   Update.
            UpdateSysInfo = 0
            '   Socket Tray select.
            SocketTraySel = 0
            '   Socket Tray connection select SelectConnect
            SelectConnect = 0
            '   Socket Number
            SocketNumber = SOCKET_MIN_CNT
            ModeSelect = 0
        End Sub
        '   Initialize( Parameter)
        Public Sub InitParam()
            'Socket Tray setup
            UpdatePara = 0
            '   Socket Tray Socket Name
            ReDim SocketName(SOCKET_MAX_CNT - 1)
            '   Channel Table
            ReDim ChannelTable(SOCKET_MAX_CNT - 1)
            ' The socket arrays hold SOCKET_MAX_CNT (48) entries, indices 0 to 47.
            ReDim SocketPosSelTable(SOCKET_MAX_CNT - 1)
            For Cnt As Integer = 0 To SocketName.Length - 1
                SocketName(Cnt) = ""
                ChannelTable(Cnt) = 0
                ' The first SocketNumber positions start selected. For example, SocketNumber 4
                ' gives 1 for positions 0 to 3 and 0 for positions 4 to 47.
                If ((SocketNumber - 1) >= Cnt) Then
                    SocketPosSelTable(Cnt) = 1
                Else
                    SocketPosSelTable(Cnt) = 0
                End If
            Next Cnt

            '   Socket Table
            ReDim SocketTable(98)
            ' SocketTable holds 99 entries, indices 0 to 98.
            For Cnt As Integer = 0 To SocketTable.Length - 1
                SocketTable(Cnt) = 0
            Next Cnt
        End Sub
    End Structure


    ''' <summary>
    ''' System parameters Definition structure type
    ''' </summary>    
    Public Structure STR_SYSPARA
        Public Update As Integer
        Public MultiSpdlUpd As Integer ' Multi Spindle
        ' Data region
        Public S_PRM_CODE_ADDRESS As Integer    ' 1 
        Public S_PRM_UNIT As Integer    ' 0
        Public S_PRM_EX_GEAR_SELECT As Integer    ' Extra Gear Ratio Select 0
        Public S_PRM_EX_GEAR_RATIO As Integer    ' 100
        Public S_PRM_SYSTEM_SPAN As Integer    ' 1000
        Public S_PRM_SPAN_SELECT As Integer    ' 0
        Public S_PRM_SYSTEM_ANG_SPAN As Integer   ' 1000
        Public S_PRM_ANG_SPAN_SELECT As Integer    ' 0 
        Public S_PRM_RVS_TRQ_LIMIT As Integer    ' 0
        Public S_PRM_PRCAL_CHECK As Integer    ' Pre 10 Cal Check
        Public S_PRM_SAFETY_LEVEL As Integer   ' 100%
        ' Setting Range : 0 to 1000 
        Public S_PRM_SAFETY_TIME As Integer   ' Time unit : 30ms(Setting Value / 33.3)
        Public S_PRM_CH_CONT_SELECT As Integer   ' 0
        Public S_PRM_ID_SELECT As Integer    ' 0
        Public S_PRM_ID_POSITION As String  ' 000000000000.....00
        Public S_PRM_ID_LOCK As Integer    ' 0
        Public S_PRM_COUNTER As Integer   ' 0
        Public S_PRM_TRC_SAMPLE As Integer    ' 0
        Public S_PRM_TRC_START_POINT As Integer   ' 0
        Public S_PRM_TRC_OVER As Integer    ' 1 
        ' Setting Range : 1 to 999 
        Public S_PRM_TRQ_RAMP_GAIN As Integer     ' %
        'Tool (Cycle / Count Value) allows users to open the code stamped on the side. 
        Public S_PRM_TOOL_CYCLE_COUNT_MONITOR As Integer     ' 0 % 0.752000 
        ' Setting Range : 0 to 99%(STEP : 5%)
        Public S_PRM_START_OFF_DELAY_TIME As Integer  ' Trace table end of trace 
        Public S_PRM_PLC_DATA_LENGTH As Integer  ' 0 
        Public S_PRM_PLC_STOP_BIT As Integer  ' 0
        Public S_PRM_PC1_SELECT As Integer  ' 0
        ' Setting Range : 0 to 99%(STEP 1%)
        Public S_PRM_PC1_BOARDRATE As Integer ' 0
        Public S_PRM_PC1_PARITY As Integer ' 0
        ' Use this switch rather than calculate the servo current 
        Public S_PRM_PC1_DATA_LENGTH As Integer    ' 0
        'for COM Link
        Public S_PRM_PC1_STOP_BIT As Integer  ' 0 
        ' Setting Range : 100 to 999
        Public S_PRM_PC1_DATA_OUT As Integer ' 0
        Public S_PRM_PC2_SELECT As Integer  ' 0 
        Public S_PRM_PC2_BOARDRATE As Integer ' Time unit ( msec ) 
        Public S_PRM_PC2_PARITY As Integer ' Setting Range : 30 to 999 
        'Data bits
        Public S_PRM_PC2_DATA_LENGTH As Integer    ' 0% Setting Range : 0 to 99%(STEP 1%)
        'Stop bits
        Public S_PRM_PC2_STOP_BIT As Integer  ' 0
        ' Loosen Rotational Torque Limit
        ' No.0 = 1
        ' No.1 = 2
        ' No.2 = 3
        ' No.3 = 4
        ' Serial Command IP Address 
        Public S_PRM_TCPIP_IP_ADDRESS0 As Integer
        Public S_PRM_TCPIP_IP_ADDRESS1 As Integer
        Public S_PRM_TCPIP_IP_ADDRESS2 As Integer
        Public S_PRM_TCPIP_IP_ADDRESS3 As Integer
        ' Serial Command Sub Net Mask
        Public S_PRM_TCPIP_SUB_NET_MASK0 As Integer
        Public S_PRM_TCPIP_SUB_NET_MASK1 As Integer
        Public S_PRM_TCPIP_SUB_NET_MASK2 As Integer
        Public S_PRM_TCPIP_SUB_NET_MASK3 As Integer
        ' Gate way
        Public S_PRM_TCPIP_GATEWAY0 As Integer
        Public S_PRM_TCPIP_GATEWAY1 As Integer
        Public S_PRM_TCPIP_GATEWAY2 As Integer
        Public S_PRM_TCPIP_GATEWAY3 As Integer
        'Alive time
        Public S_PRM_TCPIP_ALIVE_TIME As Integer
        '  Field Bus Type
        Public S_PRM_FIELD_TYPE As Integer
        '  Field Bus Output data type
        Public S_PRM_FIELD_BYTE_ORDER As Integer
        'Ethernet to automatically switch the start of the Controller
        ' Number of bytes input from the host computer
        Public S_PRM_FIELD_IN_BYTE_LENGTH As Integer
        'Field Bus number of output bytes
        Public S_PRM_FIELD_OUT_BYTE_LENGTH As Integer
        Public S_PRM_STATICTICS As Integer
        ' Multi spindle fastening 0 : disabled 1 : Enabled
        Public S_PRM_MULTISPINDLE As Integer
        'Judge Out Time
        Public S_PRM_JUDGE_OUT_TIME As Integer

        Public S_PRM_BUZZER_SELECT As Integer
        Public S_PRM_TOOL_SW_SELECT As Integer
        Public S_PRM_MLT_SYNC_TIGHTENING As Integer
        Public S_PRM_MLT_SYNC_LOOSENING As Integer
        Public S_PRM_MLT_SYNC_CONTINUE As Integer
        Public S_PRM_MLT_SYNC_TIME As Integer
        'Optional Tool Rotation Switch
        ''' <summary>
        ''' 0-->None 1-->Function 1 2-->Function 2 3-->Function 3 4-->Function 4
        ''' </summary>
        ''' <remarks></remarks>
        Public S_PRM_TOOL_ROTATION_SW_SELECT As Integer
        'Field DVice net MAC ID
        Public S_PRM_DVICENET_MACID As Integer
        'Field DVice net Baud Rate
        Public S_PRM_DVICENET_BAUDRATE As Integer

        Public S_PRM_PROFIBUS_NODE_ADDRESS As Integer
        Public S_PRM_CCLINK_STATION_NUMBER As Integer
        Public S_PRM_CCLINK_BAUD_RATE As Integer

        Public S_PRM_ETHERNETIPandPROFINET_IPADDRESS As Integer


        Public S_PRM_TOOL_LIGHT As Integer
        Public S_PRM_DISPLAY_OFF_TIME As Integer
        Public S_PRM_POWER_OFF_TIME As Integer
        Public S_PRM_BATTERY_ALARM_LEVEL As Integer
        Public S_PRM_BATTERY_ERROR_LEVEL As Integer
        'Cordless TX Channel select
        Public S_PRM_WIRELESS_CHANNEL As String
        'Cordless TX Power select
        Public S_PRM_WIRELESS_TX_POWER As Integer
        'cordless radio wave condition processing selection
        Public S_PRM_WIRELESS_COMM_ERROR_SELECT As Integer

        ''' <summary>
        ''' Ends by calling InitCordlessData, so a full Init also resets the cordless fields.
        ''' </summary>
        Public Sub Init()
            Update = 0
            MultiSpdlUpd = 0
            ' Data Init.
            S_PRM_CODE_ADDRESS = 1
            S_PRM_UNIT = 0
            S_PRM_EX_GEAR_SELECT = 0
            S_PRM_EX_GEAR_RATIO = 100
            S_PRM_SYSTEM_SPAN = 1000
            S_PRM_SPAN_SELECT = 0
            S_PRM_SYSTEM_ANG_SPAN = 1000
            S_PRM_ANG_SPAN_SELECT = 0
            S_PRM_RVS_TRQ_LIMIT = 120
            S_PRM_PRCAL_CHECK = 10
            S_PRM_SAFETY_LEVEL = 100
            S_PRM_SAFETY_TIME = VIN_STROBE_LINE_SheetInsideINIOas
            S_PRM_CH_CONT_SELECT = 0
            S_PRM_ID_SELECT = 0
            S_PRM_ID_POSITION = "00000000000000000000000000000000"
            S_PRM_ID_LOCK = 0
            S_PRM_COUNTER = 0
            S_PRM_TRC_SAMPLE = 0
            S_PRM_TRC_START_POINT = 0
            S_PRM_TRC_OVER = 1
            S_PRM_TRQ_RAMP_GAIN = 0
            S_PRM_TOOL_CYCLE_COUNT_MONITOR = 0
            S_PRM_START_OFF_DELAY_TIME = 0
            S_PRM_PLC_DATA_LENGTH = 0
            S_PRM_START_OFF_DELAY_TIME = 0
            S_PRM_PLC_DATA_LENGTH = 1
            S_PRM_PLC_STOP_BIT = 0

            'Software DipSW1 bit2
            S_PRM_PC1_SELECT = 0

            S_PRM_PC1_BOARDRATE = 0 'Software DipSW3 Bit12
            S_PRM_PC1_PARITY = 0 ''Software DipSW3 Bit34
            S_PRM_PC1_DATA_LENGTH = 0 ''Software DipSW3 Bit5
            S_PRM_PC1_STOP_BIT = 0 ''Software DipSW3 Bit6
            S_PRM_PC1_DATA_OUT = 0

            'Software DipSW3 bit0
            S_PRM_PC2_SELECT = 0

            S_PRM_PC2_BOARDRATE = 0
            S_PRM_PC2_PARITY = 0
            S_PRM_PC2_DATA_LENGTH = 0
            S_PRM_PC2_STOP_BIT = 0


            S_PRM_TCPIP_IP_ADDRESS0 = 0
            S_PRM_TCPIP_IP_ADDRESS1 = 0
            S_PRM_TCPIP_IP_ADDRESS2 = 0
            S_PRM_TCPIP_IP_ADDRESS3 = 0

            'Sub Net Mask
            S_PRM_TCPIP_SUB_NET_MASK0 = 255
            S_PRM_TCPIP_SUB_NET_MASK1 = 255
            S_PRM_TCPIP_SUB_NET_MASK2 = 255
            S_PRM_TCPIP_SUB_NET_MASK3 = 0

            S_PRM_TCPIP_GATEWAY0 = 0
            S_PRM_TCPIP_GATEWAY1 = 0
            S_PRM_TCPIP_GATEWAY2 = 0
            S_PRM_TCPIP_GATEWAY3 = 0

            S_PRM_TCPIP_ALIVE_TIME = 15
            'In the MODBUS setup dialog box and set each time, the protocol is to set the appropriate value, but the 
            S_PRM_FIELD_TYPE = 0
            S_PRM_FIELD_BYTE_ORDER = 0

            'This is the size of the Field Bus data default value
            S_PRM_FIELD_IN_BYTE_LENGTH = 8
            S_PRM_FIELD_OUT_BYTE_LENGTH = 8
            S_PRM_STATICTICS = 0

            ' Multi spindle fastening 0 : disabled 1 : Enabled
            S_PRM_MULTISPINDLE = 1

            'Judge Out Time
            S_PRM_JUDGE_OUT_TIME = 0

            ' set right defaul value for zigbee.
            S_PRM_BUZZER_SELECT = 1
            S_PRM_TOOL_SW_SELECT = 1
            ' set sybch dialog system parameter default value.
            S_PRM_MLT_SYNC_TIGHTENING = 0
            S_PRM_MLT_SYNC_LOOSENING = 0
            S_PRM_MLT_SYNC_CONTINUE = 0
            S_PRM_MLT_SYNC_TIME = VIN_STROBE_LINE_SheetInsideINIOas

            'Optional Tool Rotation Switch(default = 0 -> none)
            S_PRM_TOOL_ROTATION_SW_SELECT = 0


            S_PRM_DVICENET_MACID = 1
            S_PRM_DVICENET_BAUDRATE = 3
            S_PRM_PROFIBUS_NODE_ADDRESS = 1
            S_PRM_CCLINK_STATION_NUMBER = 1
            S_PRM_CCLINK_BAUD_RATE = 0

            ' Default value of Ethrrnet to automatically switch the start of the Controller data,
            ' The last two digits of IP address is 129 (ofset will be always 0 at this time.)

            S_PRM_ETHERNETIPandPROFINET_IPADDRESS = 0

            '' set right default value for CordLess.
            InitCordlessData()
        End Sub

        ''' <summary>
        ''' Resets only the fieldbus node fields, to the same values Init uses, and all other
        ''' parameters keep their values.
        ''' </summary>
        Public Sub InitLiteDataFieldbus()
            'Field DVice net MAC ID
            S_PRM_DVICENET_MACID = 1
            'Field DVice net Baud Rate
            S_PRM_DVICENET_BAUDRATE = 3
            S_PRM_PROFIBUS_NODE_ADDRESS = 1
            S_PRM_CCLINK_STATION_NUMBER = 1
            S_PRM_CCLINK_BAUD_RATE = 0

            'Default value of Ethrrnet to automatically switch the start of the Controller data,
            'The last two digits of IP address is 129 (ofset will be always 0 at this time.)

            S_PRM_ETHERNETIPandPROFINET_IPADDRESS = 0

        End Sub


        ''' <summary>
        ''' Resets only the cordless fields, and Init calls it last.
        ''' </summary>
        Public Sub InitCordlessData()
            S_PRM_TOOL_LIGHT = 5
            S_PRM_DISPLAY_OFF_TIME = 0
            S_PRM_POWER_OFF_TIME = 0
            S_PRM_BATTERY_ALARM_LEVEL = 245
            S_PRM_BATTERY_ERROR_LEVEL = InspectionTrq_LINE_SheetOUTIO
            S_PRM_WIRELESS_CHANNEL = "0111111111111111" 'Channel 1to13
            S_PRM_WIRELESS_TX_POWER = 3 '-0dbm
            S_PRM_WIRELESS_COMM_ERROR_SELECT = 0
        End Sub


    End Structure


    ''' <summary>
    ''' CH type definition 119 Term
    ''' </summary>    
    Public Structure STR_CH
        'structured user type CH
        Public Update As Integer
        Public No As Integer
        Public CH01_CHANNEL_NAME As String
        Public CH01_00_CHANNEL_SPAN As Integer
        Public CH01_01_CHANNEL_ANG_SPAN As Integer
        Public CH01_02_FASTENING_METHOD As Integer
        Public CH01_03_START_TRQ As Integer
        Public CH01_04_PULSE_START_TRQ As Integer
        Public CH01_05_SEAT_TRQ As Integer
        Public CH01_06_SEAT_TRQ_MAX As Integer
        Public CH01_07_ANGLE_START_TRQ As Integer
        Public CH01_08_SNUG_TRQ As Integer
        Public CH01_09_FINAL_TRQ_MIN As Integer
        Public CH01_10_TARGET_TRQ As Integer
        Public CH01_11_FINAL_TRQ_MAX As Integer
        Public CH01_12_PEAK_TRQ_MIN As Integer
        Public CH01_13_PEAK_TRQ_MAX As Integer
        Public CH01_14_FINAL_ANGLE_MIN As Integer
        Public CH01_15_TARGET_ANGLE As Integer
        Public CH01_16_FINAL_ANGLE_MAX As Integer
        Public CH01_17_STEP_CONTROL As Short
        Public CH01_18_TRQ_RAMP As Integer
        Public CH01_19_TR_SELECT As Integer
        Public CH01_20_TR1_FILTER_ANGLE As Integer
        Public CH01_21_TR2_FILTER_ANGLE As Integer
        Public CH01_22_TR2_MONITOR_ANGLE As Integer
        Public CH01_23_TR1_MIN As Short
        Public CH01_24_TR1_MAX As Short
        Public CH01_25_TR2_MIN As Short
        Public CH01_26_TR2_MAX As Short
        Public CH01_27_BR_SELECT As Integer
        Public CH01_28_BR_FILTER_ANGLE As Integer
        Public CH01_29_BR_MONITOR_ANGLE As Integer
        Public CH01_30_BR_MIN As Short
        Public CH01_31_BR_MAX As Short
        Public CH01_32_SOCKET_IN_TIME As Integer
        Public CH01_33_PRE_SEAT_TRQ_TIME As Integer
        Public CH01_34_FINAL_TIME_MIN As Integer
        Public CH01_35_FINAL_TIME_MAX As Integer
        Public CH01_36_TOTAL_TIME As Integer
        Public CH01_37_PAUSE_TIME As Integer
        Public CH01_38_SOCKE_IN_SPEED As Integer
        Public CH01_39_FIRST_SPEED As Integer
        Public CH01_40_FINAL_SPEED As Integer
        Public CH01_41_HIGH_SPEED_SELECT As Integer
        Public CH01_42_HIGH_SPEED As Integer
        Public CH01_43_HIGH_SPEED_REV As Integer
        Public CH01_44_LOW_SPEED_SELECT As Integer
        Public CH01_45_LOW_SPEED As Integer
        Public CH01_46_LOW_SPEED_CHANGE_TRQ As Integer
        Public CH01_47_DRIVE_MODE_SELECT As Integer
        Public CH01_48_STOP_TIME As Integer
        Public CH01_49_RUN_TIME As Integer
        Public CH01_50_PULSE_LEVEL As Integer
        Public CH01_51_PULSE_COUNT As Integer
        Public CH01_52_DRIVE_CONTROL_SELECT As Integer
        Public CH01_53_FIRST_SLOPE As Integer
        Public CH01_54_DRIVE_SLOPE As Integer
        Public CH01_55_D_END_TRQ As Integer
        Public CH01_56_D_END_TIME As Integer
        Public CH01_57_MICRO_PULSE_SELECT As Integer
        Public CH01_58_MICRO_PULSE_LEVEL As Integer
        Public CH01_59_MICRO_PULSE_CHG_TRQ As Integer
        Public CH01_60_MICRO_PULSE_SLOPE As Integer
        Public CH01_61_RVS_PULSE_SELECT As Integer
        Public CH01_62_RVS_PULSE_OFF_TIME As Integer
        Public CH01_63_RVS_PULSE_ON_TIME As Integer
        Public CH01_64_RVS_PULSE_LEVEL As Integer
        Public CH01_65_CURRENT_LIMIT As Integer
        Public CH01_66_S_MON_SELECT As Integer
        Public CH01_67_S_MON_START_REV As Integer
        Public CH01_68_S_MON_MONITOR_REV As Integer
        Public CH01_69_MONITOR_TRQ_MIN As Integer
        Public CH01_70_MONITOR_TRQ_MAX As Integer
        Public CH01_71_S_CUR_MON_SELECT As Integer
        Public CH01_72_S_CUR_MON_START_REV As Integer
        Public CH01_73_S_CUR_MON_REV As Integer
        Public CH01_74_S_CUR_MON_MIN As Integer
        Public CH01_75_S_CUR_MON_MAX As Integer
        Public CH01_76_F_CUR_MON_SELECT As Integer
        Public CH01_77_F_CUR_MON_MIN As Integer
        Public CH01_78_F_CUR_MON_MAX As Integer
        Public CH01_133_UNDER_TARGET_TORQUE As Integer
        Public CH01_134_RELEASE_START_TRIGGER As Integer
        Public CH01_79_COUNTER_TYPE As Integer
        Public CH01_80_COUNTER_NUMBER As Integer
        Public CH01_81_COUNTER_METHOD As Integer
        Public CH01_82_DIRECTION As Integer
        Public CH01_83_TREND_MONITOR As Integer
        Public CH01_84_SAMPLE_SIZE As Integer
        Public CH01_85_X_TRQ_MIN As Integer
        Public CH01_86_X_TRQ_MAX As Integer
        Public CH01_87_X_ANG_MIN As Integer
        Public CH01_88_X_ANG_MAX As Integer
        Public CH01_89_R_TRQ_MIN As Integer
        Public CH01_90_R_TRQ_MAX As Integer
        Public CH01_91_R_ANG_MIN As Integer
        Public CH01_92_R_ANG_MAX As Integer
        Public CH01_93_DATA_OUT As Integer
        Public CH01_94_RUNDOWN_ANGLE As Integer
        Public CH01_95_RUNDOWN_ANGLE_MIN As Integer
        Public CH01_96_RUNDOWN_ANGLE_MAX As Integer
        Public CH01_97_COUNT_METHOD_B As Integer
        Public CH01_98_TOOL_LOCK As Integer
        Public CH01_99_SEAT_SPEED_CONTROL_POINT As Integer
        Public CH01_100_SEAT_TRQ_MIN As Integer
        Public CH01_101_ANG_START_TRQ_MIN As Integer
        Public CH01_102_ANG_START_TRQ_MAX As Integer
        Public CH01_103_IDOLE_TIME As Integer
        Public CH01_104_SELF_TAP_SELECT As Integer
        Public CH01_105_SELF_TAP_INTERVAL As Integer
        Public CH01_106_SELF_TAP_NUM As Integer
        Public CH01_107_SELF_TAP_MIN As Integer
        Public CH01_108_SELF_TAP_MAX As Integer
        Public CH01_109_COMPENSATE_SELECT As Integer
        Public CH01_110_COMPENSATE_POINT As Integer
        Public CH01_111_R_ANG_PULSE_START_TORQUE As Integer
        Public CH01_112_R_ANG_ANGLE_START_TORQUE As Integer
        Public CH01_113_R_ANG_FINAL_MIN_TRQUE As Integer
        Public CH01_114_R_ANG_FINAL_MAX_TORQUE As Integer
        Public CH01_115_R_ANG_PEAK_MIN_TORQUE As Integer
        Public CH01_116_R_ANG_PEAK_MAX_TORQUE As Integer
        Public CH01_117_R_ANG_FINAL_MIN_ANGLE As Integer
        Public CH01_118_R_ANG_TARGET_ANGLE As Integer
        Public CH01_119_R_ANG_FINAL_MAX_ANGLE As Integer
        Public CH01_120_R_ANG_SPEED As Integer
        Public CH01_121_R_ANG_SLOPE As Integer
        Public CH01_122_F_MON_SEL As Integer
        Public CH01_123_F_MON_START_MIN_TORQUE As Integer
        Public CH01_124_F_MON_START_MAX_TORQUE As Integer
        Public CH01_125_F_MON_END_MIN_TORQUE As Integer
        Public CH01_126_F_MON_END_MAX_TORQUE As Integer
        Public CH01_127_F_MON_START_ANGLE As Integer
        Public CH01_128_F_MON_END_ANGLE As Integer
        Public CH01_129_STAT_SELECT As Integer
        Public CH01_130_STAT_SUBGROUP_SIZE As Integer
        Public CH01_131_SEAT_SPEED_CONTROL_SLOPE As Integer
        Public CH01_132_END_PULSE_LEVEL As Integer
        Public CH01_138_LOGGER_PROHIBIT_DATA_OUT As Integer
        Public CH38_EASY_PULSE_MODE As Integer               ' m
        Public CH38_EASY_PULSE_SOCKET_LENGTH As Integer      ' m
        Public CH38_EASY_PULSE_JOINT As Integer
        Public CH38_EASY_PULSE_OUTPUT_ADJUST As Integer
        Public P14_2_TARGET_TR As Integer
        Public P14_3_TARGET_TR2 As Integer
        Public P14_4_TARGET_TR_FILTER_ANG As Integer

        ' CH data initialization
        Public Sub Init(ByVal idx As Integer)
            Update = 0
            ' No is the 1-based channel number, so idx 0 gives channel 1.
            No = idx + 1
            CH01_CHANNEL_NAME = ""
            CH01_00_CHANNEL_SPAN = 1000
            CH01_01_CHANNEL_ANG_SPAN = 1000
            CH01_02_FASTENING_METHOD = 0
            CH01_03_START_TRQ = 0
            CH01_04_PULSE_START_TRQ = 0
            CH01_05_SEAT_TRQ = 0
            CH01_06_SEAT_TRQ_MAX = 0
            CH01_07_ANGLE_START_TRQ = 0
            CH01_08_SNUG_TRQ = 0
            CH01_09_FINAL_TRQ_MIN = 0
            CH01_10_TARGET_TRQ = 0
            CH01_11_FINAL_TRQ_MAX = 0
            CH01_12_PEAK_TRQ_MIN = 0
            CH01_13_PEAK_TRQ_MAX = 0
            CH01_14_FINAL_ANGLE_MIN = 0
            CH01_15_TARGET_ANGLE = 0
            CH01_16_FINAL_ANGLE_MAX = 900
            CH01_17_STEP_CONTROL = 0
            CH01_18_TRQ_RAMP = 0
            CH01_19_TR_SELECT = 0
            CH01_20_TR1_FILTER_ANGLE = 5
            CH01_21_TR2_FILTER_ANGLE = 5
            CH01_22_TR2_MONITOR_ANGLE = 0
            CH01_23_TR1_MIN = -9999
            CH01_24_TR1_MAX = 9999
            CH01_25_TR2_MIN = -9999
            CH01_26_TR2_MAX = 9999
            CH01_27_BR_SELECT = 0
            CH01_28_BR_FILTER_ANGLE = 5
            CH01_29_BR_MONITOR_ANGLE = 0
            CH01_30_BR_MIN = -9999
            CH01_31_BR_MAX = 9999
            CH01_32_SOCKET_IN_TIME = 5
            CH01_33_PRE_SEAT_TRQ_TIME = 0
            CH01_34_FINAL_TIME_MIN = 0
            CH01_35_FINAL_TIME_MAX = 20
            CH01_36_TOTAL_TIME = 100
            CH01_37_PAUSE_TIME = 0
            CH01_38_SOCKE_IN_SPEED = 0
            CH01_39_FIRST_SPEED = 0
            CH01_40_FINAL_SPEED = 0
            CH01_41_HIGH_SPEED_SELECT = 0
            CH01_42_HIGH_SPEED = 0
            CH01_43_HIGH_SPEED_REV = 1

            CH01_44_LOW_SPEED_SELECT = 0
            CH01_45_LOW_SPEED = 10
            CH01_46_LOW_SPEED_CHANGE_TRQ = 80
            CH01_47_DRIVE_MODE_SELECT = 0
            CH01_48_STOP_TIME = 25
            CH01_49_RUN_TIME = 6
            CH01_50_PULSE_LEVEL = 50
            CH01_51_PULSE_COUNT = 0
            CH01_52_DRIVE_CONTROL_SELECT = 1
            CH01_53_FIRST_SLOPE = 10
            CH01_54_DRIVE_SLOPE = 20
            CH01_55_D_END_TRQ = 10
            CH01_56_D_END_TIME = 50
            CH01_57_MICRO_PULSE_SELECT = 0
            CH01_58_MICRO_PULSE_LEVEL = 50
            CH01_59_MICRO_PULSE_CHG_TRQ = 80
            CH01_60_MICRO_PULSE_SLOPE = 20
            CH01_61_RVS_PULSE_SELECT = 0
            CH01_62_RVS_PULSE_OFF_TIME = 25
            CH01_63_RVS_PULSE_ON_TIME = 6
            CH01_64_RVS_PULSE_LEVEL = 50
            CH01_65_CURRENT_LIMIT = 30
            CH01_66_S_MON_SELECT = 0
            CH01_67_S_MON_START_REV = 0
            CH01_68_S_MON_MONITOR_REV = 360
            CH01_69_MONITOR_TRQ_MIN = 0
            CH01_70_MONITOR_TRQ_MAX = 0
            CH01_71_S_CUR_MON_SELECT = 0
            CH01_72_S_CUR_MON_START_REV = 0
            CH01_73_S_CUR_MON_REV = 360
            CH01_74_S_CUR_MON_MIN = 0
            CH01_75_S_CUR_MON_MAX = 100
            CH01_76_F_CUR_MON_SELECT = 0
            CH01_77_F_CUR_MON_MIN = 0
            CH01_78_F_CUR_MON_MAX = 100
            CH01_133_UNDER_TARGET_TORQUE = 0
            CH01_134_RELEASE_START_TRIGGER = 0
            CH01_79_COUNTER_TYPE = 0
            CH01_80_COUNTER_NUMBER = 1
            CH01_81_COUNTER_METHOD = 0
            CH01_82_DIRECTION = 0
            CH01_83_TREND_MONITOR = 0
            CH01_84_SAMPLE_SIZE = 10
            CH01_85_X_TRQ_MIN = 0
            CH01_86_X_TRQ_MAX = 0
            CH01_87_X_ANG_MIN = 0
            CH01_88_X_ANG_MAX = 0
            CH01_89_R_TRQ_MIN = 0
            CH01_90_R_TRQ_MAX = 0
            CH01_91_R_ANG_MIN = 0
            CH01_92_R_ANG_MAX = 0
            CH01_93_DATA_OUT = 0
            CH01_94_RUNDOWN_ANGLE = 0
            CH01_95_RUNDOWN_ANGLE_MIN = 0
            CH01_96_RUNDOWN_ANGLE_MAX = 360
            CH01_97_COUNT_METHOD_B = 0

            CH01_98_TOOL_LOCK = 0
            CH01_99_SEAT_SPEED_CONTROL_POINT = 100
            CH01_100_SEAT_TRQ_MIN = 0
            CH01_101_ANG_START_TRQ_MIN = 0
            CH01_102_ANG_START_TRQ_MAX = 0
            CH01_103_IDOLE_TIME = 0
            CH01_104_SELF_TAP_SELECT = 0
            CH01_105_SELF_TAP_INTERVAL = 10
            CH01_106_SELF_TAP_NUM = 1
            CH01_107_SELF_TAP_MIN = 0
            CH01_108_SELF_TAP_MAX = 0
            CH01_109_COMPENSATE_SELECT = 0
            CH01_110_COMPENSATE_POINT = 10
            CH01_111_R_ANG_PULSE_START_TORQUE = 6
            CH01_112_R_ANG_ANGLE_START_TORQUE = 0
            CH01_113_R_ANG_FINAL_MIN_TRQUE = 0
            CH01_114_R_ANG_FINAL_MAX_TORQUE = 50
            CH01_115_R_ANG_PEAK_MIN_TORQUE = 0
            CH01_116_R_ANG_PEAK_MAX_TORQUE = 120
            CH01_117_R_ANG_FINAL_MIN_ANGLE = 0
            CH01_118_R_ANG_TARGET_ANGLE = 1800
            CH01_119_R_ANG_FINAL_MAX_ANGLE = 3600
            CH01_120_R_ANG_SPEED = 0
            CH01_121_R_ANG_SLOPE = 0
            CH01_122_F_MON_SEL = 0
            CH01_123_F_MON_START_MIN_TORQUE = 0
            CH01_124_F_MON_START_MAX_TORQUE = 100
            CH01_125_F_MON_END_MIN_TORQUE = 0
            CH01_126_F_MON_END_MAX_TORQUE = 100
            CH01_127_F_MON_START_ANGLE = 0
            CH01_128_F_MON_END_ANGLE = 100
            CH01_129_STAT_SELECT = 0
            CH01_130_STAT_SUBGROUP_SIZE = 4
            CH01_131_SEAT_SPEED_CONTROL_SLOPE = 10  ' 100ms
            CH01_132_END_PULSE_LEVEL = 100
            CH01_133_UNDER_TARGET_TORQUE = 0
            CH01_134_RELEASE_START_TRIGGER = 0
            CH01_138_LOGGER_PROHIBIT_DATA_OUT = 0
            CH38_EASY_PULSE_MODE = 0
            CH38_EASY_PULSE_SOCKET_LENGTH = 0                   ' m
            CH38_EASY_PULSE_JOINT = 8
            CH38_EASY_PULSE_OUTPUT_ADJUST = 8                  ' 1-x*0.0625 * 16 : value.

            P14_2_TARGET_TR = 1000
            P14_3_TARGET_TR2 = 9999
            P14_4_TARGET_TR_FILTER_ANG = 5
        End Sub
    End Structure

    ''' <summary>
    '''  HNRProgPara  : Horse data parameter ,
    '''  CH : the number of channels of table , 
    ''' </summary>    
    Public Structure STR_PROGPARA
        Public CH() As STR_CH
        ' CH data initialization
        Public Sub Init()
            ' The array holds CHCNTMAX + 1 (100) entries. Channels 0 to 98 are initialized, and
            ' the last slot keeps default values.
            ReDim CH(CHCNTMAX)
            For Cnt As Integer = 0 To CHCNTMAX - 1
                CH(Cnt).Init(Cnt)
            Next Cnt
        End Sub
    End Structure

    ''' <summary>
    ''' CH type definition 26 Term
    ''' </summary>   
    Public Structure STR_MUCHPARA
        'Multi-channel-Defined structure type
        '   Channel
        Public Update As Integer
        Public iChannel As Integer
        '   Batch Count
        Public iBatCount As Integer
        '   Count Method
        Public iBatCountMethod As Integer
        '   Batch Size
        Public iBatSize As Integer
        '   Tool Lock
        Public iToolLock As Integer
        '   Stage Stop choose
        Public iStageStop As Integer
        '   Result Select
        Public iResult() As Integer
        '   Step Channel select
        Public iStageCh() As Integer
        '   Target Torque select
        Public iStageTrq() As Integer
        '   Logger Prohibit Data Output
        Public iDataOut As Integer
        Public iLoggerProhibitDataOut As Integer


        Public Sub Init()

            iChannel = 0
            '   Batch Count
            iBatCount = 0
            '   Count Method
            iBatCountMethod = 0
            '   Batch Size
            iBatSize = 1
            '   Tool Lock
            iToolLock = 1
            '   Stage Stop choose
            iStageStop = 0
            '   Result Select
            ReDim iResult(9)
            ' iResult has ten entries, 0 to 9, and the loop clears 0 to 8. A new array already
            ' holds zeros, so all ten are 0.
            For Cnt As Integer = 0 To 8
                iResult(Cnt) = 0
            Next Cnt
            '   Step Channel select
            ReDim iStageCh(8)
            '   Target Torque select
            ReDim iStageTrq(8)
            ' The stage arrays have nine entries. Stages 0 to 7 get defaults, so entry 8 of
            ' iStageTrq stays 0 while the others start at 1.
            For Cnt As Integer = 0 To 7
                iStageCh(Cnt) = 0
                iStageTrq(Cnt) = 1
            Next Cnt
            iDataOut = 0
            iLoggerProhibitDataOut = 0

        End Sub


    End Structure

    ''' <summary>
    ''' Job Step Steps Definition 52 Term
    ''' </summary>    
    Public Structure STR_JOBSTEP
        '   Channel No
        Public JOB01_STEP01_CH As Byte
        '   Batch Size
        Public JOB01_STEP01_BATCH_SIZE As Byte

        ' Job step initialization.
        Public Sub Init()
            JOB01_STEP01_CH = 0
            JOB01_STEP01_BATCH_SIZE = 0
        End Sub

    End Structure


    ''' <summary>
    ''' Job Job step structure format and defined format - 2235 Term
    ''' </summary>      
    Public Structure STR_JOB
        Public Update As Integer
        Public No As Integer
        '   Job Name
        Public JOB01_JOB_NAME As String
        '   Setup Time
        Public JOB01_START_WAIT_TIME As Integer
        '   End Job Time
        Public JOB01_JOB_END_TIME As Integer
        '   Count Method
        Public JOB01_COUNT_METHOD As Integer
        'Line Control Select
        Public JOB01_LINE_CONTROL_SELECT As Integer
        'Repeat Job
        Public JOB01_REPEAT_JOB As Integer
        'Tool loosing
        Public JOB01_TOOL_LOOSING As Integer
        '   Step Continue
        Public JOB01_STEP_CONTINUE As Integer
        '   Tool Locked
        Public JOB01_TOOL_LOCKED As Integer
        '   Jobstep
        Public JobStep() As STR_JOBSTEP
        'Job initialization.
        Public Sub Init(ByVal idx As Integer)
            Update = 0
            ' No is 1-based, so index 0 is job 1.
            No = idx + 1
            JOB01_JOB_NAME = ""
            JOB01_START_WAIT_TIME = 0
            JOB01_JOB_END_TIME = 0
            JOB01_COUNT_METHOD = 0
            JOB01_LINE_CONTROL_SELECT = 0
            JOB01_REPEAT_JOB = 0
            JOB01_TOOL_LOOSING = 0
            JOB01_STEP_CONTINUE = 0
            JOB01_TOOL_LOCKED = 1
            ' There are 31 step slots, and steps 0 to 29 (JOBSTEPCNTMAX) are initialized.
            ReDim JobStep(30)
            For Cnt As Integer = 0 To 29
                JobStep(Cnt).Init()
            Next Cnt
        End Sub
    End Structure


    ''' <summary>
    ''' Job Job configured to store values 
    '''   HNRJobPara : Data format of parameter , 
    '''   Job : Table , 99 Term 
    ''' </summary>     
    Public Structure STR_JOBPARA
        'HNRProgPara : -horse data format of the parameters,
        '    JOB : table, items 99 
        Public Job() As STR_JOB
        ' Job initialization.
        Public Sub Init()
            ' The array holds JOBCNTMAX + 1 entries, and jobs 0 to 98 are initialized.
            ReDim Job(JOBCNTMAX)
            For Cnt As Integer = 0 To JOBCNTMAX - 1
                Job(Cnt).Init(Cnt)
            Next Cnt
        End Sub

    End Structure

    ''' <summary>
    ''' TraceJobStep Definition 5 Term
    ''' </summary>    
    Public Structure STR_TRACEJOBSTEP
        ' Data area.
        '   Channel No
        Public JOB01_STEP01_CH As Byte
        'Tolerance_1
        Public JOB01_STEP01_TOLERANCE1 As Integer
        '   Tolerance_2
        Public JOB01_STEP01_TOLERANCE2 As Integer
        'Axis X
        Public JOB01_STEP01_XPOS As Short
        'Axis Y
        Public JOB01_STEP01_YPOS As Short
        'Axis Z
        Public JOB01_STEP01_ZPOS As Short

        ' Job step initialization. 
        Public Sub Init()
            JOB01_STEP01_CH = 0
            JOB01_STEP01_TOLERANCE1 = 20
            JOB01_STEP01_TOLERANCE2 = 100
            JOB01_STEP01_XPOS = 0
            JOB01_STEP01_YPOS = 0
            JOB01_STEP01_ZPOS = 0
        End Sub
    End Structure
    ''' <summary>
    ''' TraceJob  tubing defining the structure of 125 Term
    ''' </summary>      
    Public Structure STR_TRACEJOB
        ' TraceJob of structure user-defined interpreter specifies the type 
        Public Update As Integer
        Public No As Integer
        '   Job Name
        Public JOB01_JOB_NAME As String
        'Job Sequence
        Public JOB01_SEAQUENCE As Integer
        '   Setup Time
        Public JOB01_START_WAIT_TIME As Integer
        '   End Job Time
        Public JOB01_JOB_END_TIME As Integer
        '   Count Method
        Public JOB01_COUNT_METHOD As Integer
        'Line Control Select
        Public JOB01_LINE_CONTROL_SELECT As Integer
        'Repeat Job
        Public JOB01_REPEAT_JOB As Integer
        'Tool loosing
        Public JOB01_TOOL_LOOSING As Integer
        '   Tool Locked
        Public JOB01_TOOL_LOCKED As Integer
        'End Position
        Public JOB01_END_POSITION As Integer
        'Position Monitor
        Public JOB01_POSITION_MONITOR As Integer
        '
        Public JobStepUpdate As Integer
        '   Jobstep
        Public JobStep() As STR_TRACEJOBSTEP
        'TraceJob initialization.
        Public Sub Init(ByVal idx As Integer)
            Update = 0
            No = idx + 1
            JOB01_JOB_NAME = ""
            JOB01_SEAQUENCE = 1
            JOB01_START_WAIT_TIME = 0
            JOB01_JOB_END_TIME = 0
            JOB01_COUNT_METHOD = 0
            JOB01_LINE_CONTROL_SELECT = 0
            JOB01_REPEAT_JOB = 0
            JOB01_TOOL_LOOSING = 0
            JOB01_TOOL_LOCKED = 0
            JOB01_END_POSITION = 0
            JOB01_POSITION_MONITOR = 0
            JobStepUpdate = 0
            ' RESULTASSIGNCNTMAX64 - 1 is the upper bound, giving 64 slots. Only the first
            ' TRACEJOBSTEPCNTMAX (63) get step defaults, so slot 63 keeps zero tolerances.
            ReDim JobStep(RESULTASSIGNCNTMAX64 - 1)
            For Cnt As Integer = 0 To TRACEJOBSTEPCNTMAX - 1
                JobStep(Cnt).Init()
            Next Cnt
        End Sub
    End Structure
    ''' <summary>
    ''' TraceJob - data definition ( part ) 
    ''' </summary>    
    Public Structure STR_TRACEJOBPARA
        'HNRProgPara : Tracking Job-create a storage structure, 
        '   TRACEJOB - enough to Original has stored a table index name 99 Term 
        Public Job() As STR_TRACEJOB
        'TraceJob initialization.
        Public Sub Init()
            ' The array holds TRACEJOBCNTMAX + 1 entries, and trace jobs 0 to 98 are initialized.
            ReDim Job(TRACEJOBCNTMAX)
            For Cnt As Integer = 0 To TRACEJOBCNTMAX - 1
                Job(Cnt).Init(Cnt)
            Next Cnt
        End Sub
    End Structure

    ''' <summary>
    ''' TraceArm (define the structure of the parameters )
    ''' </summary>      
    Public Structure STR_TRACEARM_SYSPARA
        'TraceArm-defined structure type
        '   S_PRM_TABLE_SELECT UPDATE FLAG        
        Public Update As Integer
        'TRACEARM Length1 Table Number
        Public S_PRM_TABLE_SELECT As Integer
        'TRACEARM Controller Length1
        Public S_PRM_LENGTH1 As Integer
        'TRACEARM Controller Length2
        Public S_PRM_LENGTH2 As Integer
        'TRACEARM Controller Length2 Offset
        Public S_PRM_LENGTH2_OFFSET As Integer
        ' Arm Type
        Public S_PRM_ARM_TYPE As Integer
        'X Lead mm per revolution
        Public S_PRM_X_LEAD As Integer
        'Y Lead mm per revolution
        Public S_PRM_Y_LEAD As Integer
        'Z Lead mm per revolution
        Public S_PRM_Z_LEAD As Integer
        'X Pulse per revolution
        Public S_PRM_X_PULS As Integer
        'Y Pulse per revolution
        Public S_PRM_Y_PULS As Integer
        'Z Pulse per revolution
        Public S_PRM_Z_PULS As Integer
        'TraceArm sysInfo initialization.
        Public Sub Init()
            '   S_PRM_TABLE_SELECT UPDATE FLAG
            Update = 0
            'TRACEARM Length1 Table Number
            S_PRM_TABLE_SELECT = 0
            'TRACEARM Controller Length1
            S_PRM_LENGTH1 = 500
            'TRACEARM Controller Length2
            S_PRM_LENGTH2 = 330
            'TRACEARM Controller Length2 Offset
            S_PRM_LENGTH2_OFFSET = 170

            ' Arm Type
            S_PRM_ARM_TYPE = 0
            'X Lead mm per revolution
            S_PRM_X_LEAD = 100
            'Y Lead mm per revolution
            S_PRM_Y_LEAD = 100
            'Z Lead mm per revolution
            S_PRM_Z_LEAD = 100
            'X Pulse per revolution
            S_PRM_X_PULS = 1000
            'Y Pulse per revolution
            S_PRM_Y_PULS = 1000
            'Z Pulse per revolution
            S_PRM_Z_PULS = 1000

        End Sub

    End Structure

    ''' <summary>
    ''' Definitions
    ''' </summary>    
    Public Structure STR_IDINFOAREA
        ' ID data definition.
        ''' <summary>
        ''' ID
        ''' </summary>     
        Public ID_AREA1_ID As String
        ''' <summary>
        ''' JOB
        ''' </summary>     
        Public ID_AREA1_JOB As Integer
        ''' <summary>
        ''' CH
        ''' </summary>   
        Public ID_AREA1_CHANNEL As Integer
        Public ID_AREA1_MULTI_CHANNEL As Integer

        'ID initialization.
        Public Sub Init()
            ID_AREA1_ID = ""

            ID_AREA1_JOB = 0
            ID_AREA1_CHANNEL = 0
            ID_AREA1_MULTI_CHANNEL = 0

        End Sub
    End Structure

    ''' <summary>
    ''' ID Information store definitions
    ''' </summary> 
    Public Structure STR_IDINFO
        Public Update As Integer '' verify only.
        'ID Information Setup
        Public IDInfoArea() As STR_IDINFOAREA
        Public Sub Init()
            Update = 0
            '       ID Information Setup
            ReDim IDInfoArea(IDINFOCNTMAX - 1)
            ' IDINFOCNTMAX - 1 as the upper bound gives exactly 500 entries, and this loop covers
            ' all of them.
            For Cnt As Integer = 0 To IDInfoArea.Length - 1
                IDInfoArea(Cnt).Init()
            Next Cnt
        End Sub

    End Structure


    ''' <summary>
    ''' Input and output I/O assignment definitions
    ''' </summary>    
    Public Structure STR_IOASSIGN
        ' In IO Input,
        Public Update As Integer
        ''' <summary>
        ''' Internal Input
        ''' DIO = c ( Integer ) - ( 16 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_CNTIN01() As Integer
        ''' <summary>
        ''' Internal Output
        ''' DIO = c ( Integer ) - ( 16 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_CNTOUT01() As Integer
        ''' <summary>
        ''' Extra Input
        ''' DIO = c ( Integer ) - ( 4 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_EXIN01() As Integer
        ''' <summary>
        ''' Extra Output
        ''' DIO = c ( Integer ) - ( 2 )
        ''' BIT = c ( Integer )+ 1
        ''' </summary>    
        Public IO_ALLOCATION_RY01() As Integer
        ''' <summary>
        ''' Remote Input
        ''' DIO = c ( Integer ) - ( 16 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_RMIN01() As Integer
        ''' <summary>
        ''' Remote Output
        ''' DIO = c ( Integer ) - ( 16 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_RMOUT01() As Integer
        ''' <summary>
        ''' TCU IN
        ''' DIO = c ( Integer ) - ( 6 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_TCU_IN01() As Integer
        ''' <summary>
        ''' TCU OUT
        ''' DIO = c ( Integer ) - ( 6 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_TCU_OUT01() As Integer
        ''' <summary>
        ''' TCU EX IN
        ''' DIO = c ( Integer ) - ( 24 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_TCU_EXIN01() As Integer
        ''' <summary>
        ''' TCU EX OUT
        ''' DIO = c ( Integer ) - ( 24 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_TCU_EXOUT01() As Integer
        ''' <summary>
        ''' TCU SW 
        ''' DIO = c ( Integer ) - ( 3 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_TCU_SW1() As Integer
        ''' <summary>
        ''' TCU LED
        ''' DIO = c ( Integer ) - ( 3 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public IO_ALLOCATION_TCU_LED1() As Integer
        ''' <summary>
        ''' Each array gets one slot more than its MAX constant, and the loops set slots 0 to MAX -
        ''' 1. A value of 0 leaves a point unassigned, and any other value is the assigned number.
        ''' </summary>
        Public Sub Init()
            ' The values of the ID information to initialize 
            Update = 0
            ' In IO Input,
            ReDim IO_ALLOCATION_CNTIN01(CNTIOINCNTMAX)
            For Cnt As Integer = 0 To CNTIOINCNTMAX - 1
                IO_ALLOCATION_CNTIN01(Cnt) = 0
            Next Cnt
            ' Internal inputs 0 to 14 map to 1 to 15, and input 15 is left unassigned.
            IO_ALLOCATION_CNTIN01(0) = 1
            IO_ALLOCATION_CNTIN01(1) = 2
            IO_ALLOCATION_CNTIN01(2) = 3
            IO_ALLOCATION_CNTIN01(3) = 4
            IO_ALLOCATION_CNTIN01(4) = 5

            IO_ALLOCATION_CNTIN01(5) = 6
            IO_ALLOCATION_CNTIN01(6) = 7
            IO_ALLOCATION_CNTIN01(7) = 8
            IO_ALLOCATION_CNTIN01(8) = 9
            IO_ALLOCATION_CNTIN01(9) = 10
            IO_ALLOCATION_CNTIN01(10) = 11
            'Torque Preset
            IO_ALLOCATION_CNTIN01(11) = 12
            'Angle Preset
            IO_ALLOCATION_CNTIN01(12) = 13
            IO_ALLOCATION_CNTIN01(13) = 14
            IO_ALLOCATION_CNTIN01(14) = 15
            ' None at Externel Preset
            IO_ALLOCATION_CNTIN01(15) = 0

            ReDim IO_ALLOCATION_CNTOUT01(CNTIOOUTCNTMAX)
            For Cnt As Integer = 0 To CNTIOOUTCNTMAX - 1
                IO_ALLOCATION_CNTOUT01(Cnt) = 0
            Next Cnt

            ' Internal outputs 0 to 6 map to 1 to 7, and outputs 7 to 13 map to 9 to 15, so number
            ' 8 is not assigned by default. Output 14 maps to 16 and output 15 to 41.
            IO_ALLOCATION_CNTOUT01(0) = 1
            IO_ALLOCATION_CNTOUT01(1) = 2
            IO_ALLOCATION_CNTOUT01(2) = 3
            IO_ALLOCATION_CNTOUT01(3) = 4
            IO_ALLOCATION_CNTOUT01(4) = 5
            IO_ALLOCATION_CNTOUT01(5) = 6
            IO_ALLOCATION_CNTOUT01(6) = 7
            IO_ALLOCATION_CNTOUT01(7) = 9
            IO_ALLOCATION_CNTOUT01(8) = 10
            IO_ALLOCATION_CNTOUT01(9) = 11
            IO_ALLOCATION_CNTOUT01(10) = 12
            IO_ALLOCATION_CNTOUT01(11) = 13
            IO_ALLOCATION_CNTOUT01(12) = 14
            IO_ALLOCATION_CNTOUT01(13) = 15
            '   Socket Selection
            IO_ALLOCATION_CNTOUT01(14) = 16
            'Program START_OFF_n
            IO_ALLOCATION_CNTOUT01(15) = 41

            ReDim IO_ALLOCATION_EXIN01(EXIOINCNTMAX)
            For Cnt As Integer = 0 To EXIOINCNTMAX - 1
                IO_ALLOCATION_EXIN01(Cnt) = 0
            Next Cnt
            'End of Prewarning  
            IO_ALLOCATION_EXIN01(3) = 4

            ReDim IO_ALLOCATION_RY01(EXIOOUTCNTMAX)
            For Cnt As Integer = 0 To EXIOOUTCNTMAX - 1
                IO_ALLOCATION_RY01(Cnt) = 0
            Next Cnt

            ' In Remote Input / Output, 
            ReDim IO_ALLOCATION_RMIN01(RMIOINCNTMAX)
            For Cnt As Integer = 0 To RMIOINCNTMAX - 1
                IO_ALLOCATION_RMIN01(Cnt) = 0
            Next Cnt
            ReDim IO_ALLOCATION_RMOUT01(RMIOOUTCNTMAX)
            For Cnt As Integer = 0 To RMIOOUTCNTMAX - 1
                IO_ALLOCATION_RMOUT01(Cnt) = 0
            Next Cnt

            ' In TCU Input / Output 
            ReDim IO_ALLOCATION_TCU_IN01(TCUIOINCNTMAX)
            For Cnt As Integer = 0 To TCUIOINCNTMAX - 1
                IO_ALLOCATION_TCU_IN01(Cnt) = 0
            Next Cnt
            ReDim IO_ALLOCATION_TCU_OUT01(TCUIOOUTCNTMAX)
            For Cnt As Integer = 0 To TCUIOOUTCNTMAX - 1
                IO_ALLOCATION_TCU_OUT01(Cnt) = 0
            Next Cnt

            ReDim IO_ALLOCATION_TCU_EXIN01(TCUEXIOINCNTMAX)
            For Cnt As Integer = 0 To TCUEXIOINCNTMAX - 1
                IO_ALLOCATION_TCU_EXIN01(Cnt) = 0
            Next Cnt
            ReDim IO_ALLOCATION_TCU_EXOUT01(TCUEXIOOUTCNTMAX)
            For Cnt As Integer = 0 To TCUEXIOOUTCNTMAX - 1
                IO_ALLOCATION_TCU_EXOUT01(Cnt) = 0
            Next Cnt

            ReDim IO_ALLOCATION_TCU_SW1(TCUSWCNTMAX)
            For Cnt As Integer = 0 To TCUSWCNTMAX - 1
                IO_ALLOCATION_TCU_SW1(Cnt) = 0
            Next Cnt
            ReDim IO_ALLOCATION_TCU_LED1(TCULEDCNTMAX)
            For Cnt As Integer = 0 To TCULEDCNTMAX - 1
                IO_ALLOCATION_TCU_LED1(Cnt) = 0
            Next Cnt
        End Sub

    End Structure

    Public Structure STR_FIELDBUSIOASSIGN
        'Field Bus(fieldbus) I/O assignment definitions
        Public Update As Integer
        ''' <summary>
        ''' Shift Statistic B
        ''' </summary>    
        Public bON15B As Boolean
        ''' <summary>
        ''' Fieldbus Input bitmap assign
        ''' DIO = c ( Integer ) - ( 250 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public FIELDBUS_INPUT_BITMAP() As UInteger

        ''' <summary>
        ''' Fieldbus Output bitmap assign
        ''' DIO = c ( Integer ) - ( 16 )
        ''' BIT = c ( Integer ) + 1
        ''' </summary>    
        Public FIELDBUS_OUTPUT_BITMAP() As UInteger

        Public Sub Init()
            ' The values of the ID information to initialize 
            Update = 0
            '''' Input 
            ReDim FIELDBUS_INPUT_BITMAP(FIELDBUSINBITMAPCNTMAX)
            ' Entries 0 to 1007 start as BIT_SPACE, with only bit 31 set. Entry 1008, the extra
            ' slot, stays 0.
            For Cnt As Integer = 0 To FIELDBUSINBITMAPCNTMAX - 1
                FIELDBUS_INPUT_BITMAP(Cnt) = BIT_SPACE
            Next Cnt
            '' Output.
            ReDim FIELDBUS_OUTPUT_BITMAP(FIELDBUSOUTBITMAPCNTMAX)
            For Cnt As Integer = 0 To FIELDBUSOUTBITMAPCNTMAX - 1
                FIELDBUS_OUTPUT_BITMAP(Cnt) = BIT_SPACE
            Next Cnt
            'Shift Statistic B
            bON15B = False
        End Sub

    End Structure

    Public Structure STR_PLCLADDER_DATA
        'PLC Ladder structure type
        Public CommentUpdate As Integer
        Public LadderImageUpdate As Integer
        'TIM Set Value  0 ... 15
        Public PlcTimerSetVal() As Int64
        Public PlcComment As ArrayList
        Public PlcLadderImage As ArrayList
        Public PlcLadderCommand As ArrayList

        Public Sub Init()
            CommentUpdate = 0
            LadderImageUpdate = 0
            ' Holds 16 timer values, TIM 0 to 15.
            ReDim PlcTimerSetVal(15)
            PlcComment = New System.Collections.ArrayList
            PlcLadderImage = New System.Collections.ArrayList
            PlcLadderCommand = New ArrayList
        End Sub
        ''' <summary>
        ''' Make copy for PLC Ladder data.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeepCopy() As STR_PLCLADDER_DATA
            ' The timer array holds Int64 values, so Clone copies them. ArrayList.Clone is shallow
            ' and shares its elements, which is enough for immutable strings. Init must have run
            ' first, because calling Clone on a field that is Nothing throws.
            Dim dp As New STR_PLCLADDER_DATA
            dp.CommentUpdate = Me.CommentUpdate
            dp.LadderImageUpdate = Me.LadderImageUpdate
            dp.PlcTimerSetVal = DirectCast(PlcTimerSetVal.Clone, Int64())
            dp.PlcComment = DirectCast(PlcComment.Clone, ArrayList)
            dp.PlcLadderImage = DirectCast(PlcLadderImage.Clone, ArrayList)
            dp.PlcLadderCommand = DirectCast(PlcLadderCommand.Clone, ArrayList)
            Return dp
        End Function

        ''' <summary>
        ''' Do compare between two PLC ladder data.
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Compare(ByVal target As STR_PLCLADDER_DATA) As Integer
            ' Compares this ladder data with target and stores the outcome in this instance.
            ' CommentUpdate and LadderImageUpdate are each set to 1 when their part differs, and
            ' the function returns 1 if either one is set. STR_PLCLADDER_DATA is a structure, so
            ' call this on the stored value and not on a copy, or the flags are lost.
            Dim ret As Integer = 0
            '' do comaparison between two data here
            Dim Cnt As Integer
            Dim Fnt As Integer
            Dim pQnt As Int64
            Dim sQnt As String
            Dim svQnt As String
            Dim pwQnt As Integer

            ' Both flags are cleared first, so a flag left over from an earlier comparison never
            ' carries into this one.
            Me.LadderImageUpdate = 0
            Me.CommentUpdate = 0
            Dim bNonTimerData As Boolean = True
            '' TIM Set value update.
            For Each pQnt In Me.PlcTimerSetVal
                ' A value of 65535 in every timer slot counts as no timer data, and in that case
                ' the timers are not compared at all.
                If (pQnt <> 65535) Then
                    bNonTimerData = False
                End If
            Next pQnt
            ' Timers are compared slot by slot only when both arrays have the same length. If
            ' timer data is present and the lengths differ, the image is marked changed.
            If ((bNonTimerData = False) And (Me.PlcTimerSetVal.Length = target.PlcTimerSetVal.Length)) Then
                For Cnt = 0 To Me.PlcTimerSetVal.Length - 1
                    If (Me.PlcTimerSetVal(Cnt) <> target.PlcTimerSetVal(Cnt)) Then
                        Me.LadderImageUpdate = 1
                        Exit For
                    End If
                Next Cnt
            ElseIf (bNonTimerData = False) Then
                Me.LadderImageUpdate = 1
            End If

            ' vCnt counts only the target comments longer than five characters.
            Dim vCnt As Integer = 0
            '' comment update
            For Each sQnt In target.PlcComment
                If (sQnt.Length > 5) Then
                    vCnt = vCnt + 1
                End If
            Next sQnt
            ' When the counts are equal, the comments must match pair by pair. When they differ, a
            ' change is recorded only if vCnt differs from this side's total. For example, if this
            ' side has 3 comments and the target has 5, of which 3 are longer than five
            ' characters, no change is recorded.
            If (Me.PlcComment.Count = target.PlcComment.Count) Then
                For Cnt = 0 To Me.PlcComment.Count - 1
                    If (CStr(Me.PlcComment.Item(Cnt)) <> CStr(target.PlcComment.Item(Cnt))) Then
                        Me.CommentUpdate = 1
                        Exit For
                    End If
                Next Cnt
            ElseIf (vCnt <> Me.PlcComment.Count) Then
                Me.CommentUpdate = 1
            End If

            pwQnt = 0
            svQnt = ""
            '' PlcLadderImage Update.
            For Each svQnt In target.PlcLadderImage
                ' "$" ends the target image, and lines after it are not compared.
                If (svQnt = "$") Then
                    Exit For
                Else
                    ' Target lines of one character or less are skipped. Each longer line is
                    ' matched against the next non-empty line on this side, so empty lines on this
                    ' side never count as differences.
                    If (svQnt.Length > 1) Then
                        Do
                            ' If the image on this side is empty, this leaves the For Each and not
                            ' only the Do. svQnt then holds a line other than "$", and the check
                            ' below marks the image changed.
                            If (Me.PlcLadderImage.Count = 0) Then
                                Exit For
                            End If
                            ' Skipping empty lines stops once pwQnt reaches the last line on this
                            ' side.
                            If (pwQnt >= Me.PlcLadderImage.Count - 1) Then
                                Exit Do
                            End If
                            sQnt = CType(Me.PlcLadderImage(pwQnt), String)
                            If (sQnt.Length = 0) Then
                                pwQnt = pwQnt + 1
                            Else
                                Exit Do
                            End If
                        Loop
                        If (Me.PlcLadderImage.Count > 0) AndAlso ((pwQnt >= Me.PlcLadderImage.Count) OrElse (svQnt <> Me.PlcLadderImage(pwQnt))) Then
                            Me.LadderImageUpdate = 1
                            Exit For
                        Else
                            pwQnt = pwQnt + 1
                        End If
                    End If
                End If
            Next svQnt
            ' A target with no "$" is always treated as changed. When "$" is found, a change is
            ' recorded only if this side has more than one line and the line reached there is not
            ' "$".
            If (svQnt = "$") Then
                If (Me.PlcLadderImage.Count > 0) Then
                    If ((Me.PlcLadderImage.Count > 1) AndAlso ((pwQnt >= Me.PlcLadderImage.Count) OrElse (Me.PlcLadderImage(pwQnt) <> "$"))) Then
                        Me.LadderImageUpdate = 1
                    End If
                End If
            Else
                Me.LadderImageUpdate = 1
            End If

            ' Ladder commands must match in both count and order, and any difference marks the
            ' image changed.
            If (Me.PlcLadderCommand.Count = target.PlcLadderCommand.Count) Then
                For Fnt = 0 To Me.PlcLadderCommand.Count - 1
                    If (CStr(Me.PlcLadderCommand(Fnt)) <> CStr(target.PlcLadderCommand(Fnt))) Then
                        Me.LadderImageUpdate = 1
                        Exit For
                    End If
                Next Fnt
            Else
                Me.LadderImageUpdate = 1
            End If

            If ((Me.CommentUpdate <> 0) Or (Me.LadderImageUpdate <> 0)) Then
                ret = 1
            End If

            Return ret
        End Function

    End Structure


    ''' <summary>
    ''' Results assign type definition
    ''' </summary>  
    Public Structure STR_RESULTASSIGN
        ''' <summary>
        ''' DataA(i) is i + 1 when item i is assigned and 0 when it is not. IndexA holds 1-based
        ''' item numbers in a fixed order.
        ''' </summary>
        Public Update As Integer
        Public DataA() As Integer
        Public IndexA() As Integer
        ''' <summary>
        ''' Without a controller type, the layout is built as for a Handy2000, which needs both Use
        ''' and Def for history and TH items.
        ''' </summary>
        Public Sub Init(ByRef pro As STR_PROJECT, nType As Integer, Optional selectResultAssign As enSelectResultAssign = enSelectResultAssign.None)
            Init(pro, nType, Enum_ControllerType.Handy2000, selectResultAssign)
        End Sub
        ''' <summary>
        ''' nType selects the flag set: 0 is history, 1 is monitor, 2 is torque, and any other value
        ''' is TH. pro is passed ByRef, so cache updates made through pro.RESULTASSIGNCNTMAX and
        ''' pro.RESULTASSIGNINFO reach the caller's project.
        ''' </summary>
        Public Sub Init(ByRef pro As STR_PROJECT, nType As Integer, iControllerType As Enum_ControllerType, Optional selectResultAssign As enSelectResultAssign = enSelectResultAssign.None)
            'Limited branch.
            Dim bAssign64Item As Boolean = False
            Dim iUseCnt As Integer = RESULTASSIGNCNTMAX48
            'The Option Of IsInspectionTorque
            Dim MdlFLAssign As New STR_RESULTASSIGNINFO
            Dim MdlFL As ModelFunctionLimit
            '
            If (selectResultAssign = enSelectResultAssign.Standard) Then
                iUseCnt = 48
                MdlFLAssign.Init(pro, enSelectResultAssign.Standard)
                bAssign64Item = False
            ElseIf (selectResultAssign = enSelectResultAssign.InspectionTrq) Then
                iUseCnt = RESULTASSIGNCNTMAX64
                MdlFLAssign.Init(pro, enSelectResultAssign.InspectionTrq)
                bAssign64Item = True
            Else
                ' With no selection, both the size and the flags follow the project, giving 48 or
                ' 64 items.
                iUseCnt = pro.RESULTASSIGNCNTMAX
                MdlFLAssign = pro.RESULTASSIGNINFO
                MdlFL = ModelFunctionLimit.GetInstance
                bAssign64Item = (MdlFL.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro))
            End If
            Update = 0
            ' These arrays hold exactly iUseCnt entries, unlike the ReDim(MAX) arrays elsewhere,
            ' which carry one extra slot.
            ReDim DataA(iUseCnt - 1)
            ReDim IndexA(iUseCnt - 1)
            ' Only items 0 to RA_MCH (47) are filled. In a 64-item layout, items 48 to 63 start at
            ' 0, so IsAssignExItem64 is False right after Init.
            For Cnt As Integer = 0 To RA_MCH
                DataA(Cnt) = 0
                ' The multi-spindle judge is never assigned, and for a cordless controller the X,
                ' Y and Z step positions are not assigned either.
                If _
                    (Not (iControllerType = Enum_ControllerType.Handy2000CordLess AndAlso (Cnt = MdlFLAssign.iIndexPosX OrElse Cnt = MdlFLAssign.iIndexPosY OrElse Cnt = MdlFLAssign.iIndexPosZ)) AndAlso Cnt <> MdlFLAssign.iIndexMSPJudg) Then
                    ' Cordless controllers also leave items 43 to 47 unassigned, since the loop
                    ' ends at 47. For them only items 0 to 42, minus the step positions, can be
                    ' set.
                    If ( _
                        iControllerType = Enum_ControllerType.Handy2000CordLess AndAlso (Cnt = 43 OrElse Cnt = 44 OrElse Cnt = 45 OrElse (Cnt >= 46 AndAlso Cnt < 64))) _
                        Then
                    Else
                        ' iControllerType of 1 or more means Lite or CordLess, following the
                        ' Enum_ControllerType order. Those need only the Use flag, while a
                        ' Handy2000 needs Use and Def. The monitor and torque views never read
                        ' Def.
                        If (nType = (0)) Then
                            'history
                            If (iControllerType >= 1) Then
                                'NO Original
                                If (MdlFLAssign.HistUse(Cnt) = True) Then
                                    DataA(Cnt) = Cnt + 1
                                End If
                            Else
                                'Original
                                If (MdlFLAssign.HistUse(Cnt) = True And MdlFLAssign.HistDef(Cnt) = True) Then
                                    DataA(Cnt) = Cnt + 1
                                End If
                            End If
                        ElseIf (nType = (1)) Then
                            'monitor
                            If (MdlFLAssign.MonUse(Cnt) = True) Then
                                DataA(Cnt) = Cnt + 1
                            End If
                        ElseIf (nType = (2)) Then
                            'torque
                            If (MdlFLAssign.TrqUse(Cnt) = True) Then
                                DataA(Cnt) = Cnt + 1
                            End If
                        Else
                            If (iControllerType >= 1) Then
                                'NO Original
                                If (MdlFLAssign.THUse(Cnt) = True) Then
                                    DataA(Cnt) = Cnt + 1
                                End If
                            Else
                                'Original
                                If (MdlFLAssign.THUse(Cnt) = True And MdlFLAssign.THDef(Cnt) = True) Then
                                    DataA(Cnt) = Cnt + 1
                                End If
                            End If
                        End If
                    End If
                End If
            Next Cnt
            ' IndexA(0) to IndexA(47) is a permutation of 1 to 48, with every item number
            ' appearing exactly once. Any reordering must keep it that way.
            IndexA(0) = 1
            IndexA(1) = 3
            IndexA(2) = 4
            IndexA(3) = 5
            IndexA(4) = 6
            IndexA(5) = 7
            IndexA(6) = 8
            IndexA(7) = 11
            IndexA(8) = 12
            IndexA(9) = 13
            IndexA(10) = 14
            IndexA(11) = 15
            IndexA(12) = 18
            IndexA(13) = 16
            IndexA(14) = 21
            IndexA(15) = 17

            IndexA(16) = 43
            IndexA(17) = 44
            IndexA(18) = 45
            IndexA(19) = 46
            IndexA(20) = 47
            IndexA(21) = 25
            IndexA(22) = 26
            IndexA(23) = 24
            IndexA(24) = 9
            IndexA(25) = 10
            IndexA(26) = 31
            IndexA(27) = 32
            IndexA(28) = 33
            IndexA(29) = 34
            IndexA(30) = RA_TOOL_MODEL
            IndexA(31) = RA_SYS_ERR_No
            IndexA(32) = 37
            IndexA(33) = 38
            IndexA(34) = 39
            IndexA(35) = 40
            IndexA(36) = 41
            IndexA(37) = 23
            IndexA(38) = 48
            IndexA(39) = 19
            IndexA(40) = 20
            IndexA(41) = 22
            IndexA(42) = 27
            IndexA(43) = 28
            IndexA(44) = 29
            IndexA(45) = 30
            IndexA(46) = 42
            IndexA(47) = 2
            'Limited Branch.

            If (iUseCnt = RESULTASSIGNCNTMAX64) Then
                '
                IndexA(48) = 49
                ' In the 64-item layout, items 48 to 57 follow in plain order, from IndexA(48) =
                ' 49 to IndexA(57) = 58. IndexA(58) to IndexA(63) stay 0.
                IndexA(49) = 50
                IndexA(50) = 51
                IndexA(51) = 52
                IndexA(52) = 53
                IndexA(53) = 54
                IndexA(54) = 55
                IndexA(55) = 56
                IndexA(56) = 57
                IndexA(57) = 58

            End If

        End Sub
        ''' <summary>
        ''' True only for a layout of at least 64 entries in which some entry from index 48 to 63
        ''' holds 48 or more. Right after Init those entries are all 0.
        ''' </summary>
        Public ReadOnly Property IsAssignExItem64 As Boolean
            Get
                If (IsNothing(DataA)) Then
                    Return False
                End If
                If (DataA.Length < RESULTASSIGNCNTMAX64) Then
                    Return False
                End If
                ' TRACEJOBSTEPCNTMAX is 63, so the loop ends at the last index of a 64-entry
                ' array, and the length check above keeps it in range.
                For idx As Integer = RESULTASSIGNCNTMAX48 To TRACEJOBSTEPCNTMAX
                    If (DataA(idx) >= RESULTASSIGNCNTMAX48) Then
                        Return True
                    End If
                Next idx
                Return False
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Result assign selection
    ''' </summary>
    ''' <remarks></remarks> 
    Public Enum enSelectResultAssign
        None = 0
        Standard = 1
        InspectionTrq = 2
    End Enum

    ''' <summary>
    ''' Tool LED assignment definitions
    ''' </summary>      
    Public Structure STR_TOOLLEDASSIGN

        Public Update As Integer
        '   Tool CW (Cyclic Redundancy Check : Word)
        Public S_PRM_TOOL_CW_LED As STR_LEDASSIGN        ' Tool CW Led
        '   Tool CCW (Cyclic Redundancy Check : Clock. Clockwise)
        Public S_PRM_TOOL_CCW_LED As STR_LEDASSIGN       ' Tool CCW Led
        '   System error  LED 
        Public S_PRM_SYS_ERROR_LED As STR_LEDASSIGN       ' System error LED
        '   Reset LED 
        Public S_PRM_RESET_LED As STR_LEDASSIGN     ' Reset Led
        '   OK LED 
        Public S_PRM_OK_LED As STR_LEDASSIGN     ' OK Led 
        '   High NG LED 
        Public S_PRM_HIGH_NG_LED As STR_LEDASSIGN    ' High NG Led
        '   Low NG LED 
        Public S_PRM_LOW_NG_LED As STR_LEDASSIGN     ' Low NG Led
        '   Job OK LED 
        Public S_PRM_JOB_OK_LED As STR_LEDASSIGN      ' Job OK Led 
        '   Job NG LED
        Public S_PRM_JOB_NG_LED As STR_LEDASSIGN      ' Job NG Led
        '   Nx OK LED 
        Public S_PRM_NX_OK_LED As STR_LEDASSIGN      ' Nx OK Led 
        '   Nx NG LED
        Public S_PRM_NX_NG_LED As STR_LEDASSIGN      ' Nx NG Led
        '   LOCK LED to  and ELOCK from 
        Public S_PRM_LOCK_LED As STR_LEDASSIGN     ' Lock Led
        '   Tool Lock LED
        Public S_PRM_TOOL_LOCK_LED As STR_LEDASSIGN     ' Tool Lock Led
        '   Channel Invalid LED 
        Public S_PRM_CH_INVALID_LED As STR_LEDASSIGN          'Channel Invalid Led
        '   Job Invalid LED  
        Public S_PRM_JOB_INVALID_LED As STR_LEDASSIGN          'Job Invalid Led
        '   ID Invalid LED 
        Public S_PRM_ID_INVALID_LED As STR_LEDASSIGN          'ID Invalid Led
        '   Tighten Invalid LED 
        Public S_PRM_TIGHTEN_INVALID_LED As STR_LEDASSIGN          'Tighten Invalid Led
        '   Rev Invalid LED 
        Public S_PRM_REV_INVALID_LED As STR_LEDASSIGN          'Rev Invalid Led
        '   Pos Invalid LED 
        Public S_PRM_POS_INVALID_LED As STR_LEDASSIGN
        '   Wirelessnot cnnect LED   
        Public S_PRM_WIRELESS_NOT_CONNECT_LED As STR_LEDASSIGN
        '   Battery Empty LED   
        Public S_PRM_BATTERY_EMPTY_LED As STR_LEDASSIGN
        '   Sending Result Data LED    
        Public S_PRM_SENDING_RESULT_DATA_LED As STR_LEDASSIGN
        '   Battery Alarm LED    
        Public S_PRM_BATTERY_ALARM_LED As STR_LEDASSIGN
        '   Updating Param LED     
        Public S_PRM_UPDATING_PARAM_LED As STR_LEDASSIGN
        '   Socket Tray Not Ready LED     
        Public S_PRM_SOCKET_TRAY_NOT_READY_LED As STR_LEDASSIGN
        Public Sub Init()
            Update = 0
            S_PRM_TOOL_CW_LED.Color = LED_ASSIGN_COLOR.Blue 'FIF_BLUE
            S_PRM_TOOL_CW_LED.Flash = LED_ASSIGN_FLASH.None ' PSL_SOLID
            S_PRM_TOOL_CCW_LED.Color = LED_ASSIGN_COLOR.Purple '  FIF_PURPLE
            S_PRM_TOOL_CCW_LED.Flash = LED_ASSIGN_FLASH.None ' PSL_SOLID
            S_PRM_SYS_ERROR_LED.Color = LED_ASSIGN_COLOR.SkyBlue ' FIF_SKYBLUE
            S_PRM_SYS_ERROR_LED.Flash = LED_ASSIGN_FLASH.Flash ' PSL_FLASH
            S_PRM_RESET_LED.Color = LED_ASSIGN_COLOR.White ' FIF_WHITE
            S_PRM_RESET_LED.Flash = LED_ASSIGN_FLASH.None ' PSL_SOLID
            S_PRM_OK_LED.Color = LED_ASSIGN_COLOR.Green ' FIF_GREEN
            S_PRM_OK_LED.Flash = LED_ASSIGN_FLASH.None ' PSL_SOLID
            S_PRM_HIGH_NG_LED.Color = LED_ASSIGN_COLOR.Red ' FIF_RED
            S_PRM_HIGH_NG_LED.Flash = LED_ASSIGN_FLASH.None ' PSL_SOLID
            S_PRM_LOW_NG_LED.Color = LED_ASSIGN_COLOR.Yellow ' FIF_YELLOW
            S_PRM_LOW_NG_LED.Flash = LED_ASSIGN_FLASH.None ' PSL_SOLID
            S_PRM_JOB_OK_LED.Color = LED_ASSIGN_COLOR.Green ' FIF_GREEN
            S_PRM_JOB_OK_LED.Flash = LED_ASSIGN_FLASH.Flash ' PSL_FLASH
            S_PRM_JOB_NG_LED.Color = LED_ASSIGN_COLOR.Red ' FIF_RED
            S_PRM_JOB_NG_LED.Flash = LED_ASSIGN_FLASH.Flash  ' PSL_FLASH
            S_PRM_NX_OK_LED.Color = LED_ASSIGN_COLOR.Green ' FIF_GREEN
            S_PRM_NX_OK_LED.Flash = LED_ASSIGN_FLASH.Flash ' PSL_FLASH
            S_PRM_NX_NG_LED.Color = LED_ASSIGN_COLOR.Red ' FIF_RED
            S_PRM_NX_NG_LED.Flash = LED_ASSIGN_FLASH.Flash ' PSL_FLASH
            S_PRM_LOCK_LED.Color = LED_ASSIGN_COLOR.White ' FIF_WHITE
            S_PRM_LOCK_LED.Flash = LED_ASSIGN_FLASH.None ' PSL_SOLID
            S_PRM_TOOL_LOCK_LED.Color = LED_ASSIGN_COLOR.Yellow ' FIF_YELLOW
            S_PRM_TOOL_LOCK_LED.Flash = LED_ASSIGN_FLASH.Flash ' PSL_FLASH
            S_PRM_CH_INVALID_LED.Color = LED_ASSIGN_COLOR.Yellow 'FIF_YELLOW
            S_PRM_CH_INVALID_LED.Flash = LED_ASSIGN_FLASH.Flash 'PSL_FLASH
            S_PRM_JOB_INVALID_LED.Color = LED_ASSIGN_COLOR.Yellow 'FIF_YELLOW
            S_PRM_JOB_INVALID_LED.Flash = LED_ASSIGN_FLASH.Flash 'PSL_FLASH
            S_PRM_ID_INVALID_LED.Color = LED_ASSIGN_COLOR.Yellow 'FIF_YELLOW
            S_PRM_ID_INVALID_LED.Flash = LED_ASSIGN_FLASH.Flash 'PSL_FLASH
            S_PRM_TIGHTEN_INVALID_LED.Color = LED_ASSIGN_COLOR.Yellow 'FIF_YELLOW
            S_PRM_TIGHTEN_INVALID_LED.Flash = LED_ASSIGN_FLASH.Flash 'PSL_FLASH
            S_PRM_REV_INVALID_LED.Color = LED_ASSIGN_COLOR.Yellow 'FIF_YELLOW
            S_PRM_REV_INVALID_LED.Flash = LED_ASSIGN_FLASH.Flash 'PSL_FLASH
            S_PRM_POS_INVALID_LED.Color = LED_ASSIGN_COLOR.Yellow 'FIF_YELLOW
            S_PRM_POS_INVALID_LED.Flash = LED_ASSIGN_FLASH.Flash 'PSL_FLASH
            S_PRM_WIRELESS_NOT_CONNECT_LED.Color = LED_ASSIGN_COLOR.Yellow 'Yellow
            S_PRM_WIRELESS_NOT_CONNECT_LED.Flash = LED_ASSIGN_FLASH.Flash 'Blink
            S_PRM_BATTERY_EMPTY_LED.Color = LED_ASSIGN_COLOR.Yellow 'Yellow
            S_PRM_BATTERY_EMPTY_LED.Flash = LED_ASSIGN_FLASH.Flash 'Blink
            S_PRM_SENDING_RESULT_DATA_LED.Color = LED_ASSIGN_COLOR.Yellow 'Yellow
            S_PRM_SENDING_RESULT_DATA_LED.Flash = LED_ASSIGN_FLASH.Flash 'Blink
            S_PRM_BATTERY_ALARM_LED.Color = LED_ASSIGN_COLOR.White 'White
            S_PRM_BATTERY_ALARM_LED.Flash = LED_ASSIGN_FLASH.None 'Solid
            S_PRM_UPDATING_PARAM_LED.Color = LED_ASSIGN_COLOR.Yellow 'Yellow
            S_PRM_UPDATING_PARAM_LED.Flash = LED_ASSIGN_FLASH.Flash 'Blink
            S_PRM_SOCKET_TRAY_NOT_READY_LED.Color = LED_ASSIGN_COLOR.Yellow 'Yellow
            S_PRM_SOCKET_TRAY_NOT_READY_LED.Flash = LED_ASSIGN_FLASH.Flash 'Blink
        End Sub


    End Structure

    ''' <summary>
    ''' Spindle specifications
    ''' </summary>   
    Public Structure STR_SPINDLE
        '
        ' Tool type
        Public ToolSw As Integer
        Public Type As Integer
        ' TRC flag
        Public TRCPoint As Int64
        Public TRCFlag As Integer
        '
        Public Port As STR_PORT
        ' Information 
        Public TCUReady As Integer
        'SPDL system information
        Public SysInfo As STR_SYSINFO
        ''' <summary>
        ''' Cordless Information
        ''' </summary>
        ''' <remarks></remarks>
        Public CordlessInfo As STR_CORDLESS_SYSINFO
        Public TraceArmSysInfo As STR_TRACEARM_SYSINFO
        ' Setting parameters
        Public SysPara As STR_SYSPARA
        ' Setting parameters
        Public SysParaPrev As STR_SYSPARA
        ' PRM
        Public ProgPara As STR_PROGPARA
        ' to CH
        Public ProgParaPrev As STR_PROGPARA
        ' with PRMInfo.
        Public JobPara As STR_JOBPARA
        ' Job new
        Public JobParaPrev As STR_JOBPARA
        ' Job new 
        Public TraceJobPara As STR_TRACEJOBPARA
        ' current status reading  
        Public TraceJobParaPrev As STR_TRACEJOBPARA
        'Robot parameters are used to store information in a structure data
        Public TraceArmSysPara As STR_TRACEARM_SYSPARA
        ' Robot parameters are used to store information in a structure data
        Public TraceArmSysParaPrev As STR_TRACEARM_SYSPARA
        ' to JOB new 
        Public MuChPara() As STR_MUCHPARA
        ' current status reading  
        Public MuChParaPrev() As STR_MUCHPARA
        ' to store information with Job structure data 
        Public IdInfo As STR_IDINFO
        ' I/O Setting infom.
        Public IOAssign As STR_IOASSIGN
        ' offered ID Information, JOB, CH,     
        Public ToolLedAssign As STR_TOOLLEDASSIGN
        Public ToolLedAssignPrev As STR_TOOLLEDASSIGN
        ' Channel Use Flag.
        Public ChUse() As Integer
        Public OldChUse() As Integer
        Public ChUseUpdate As Integer
        ' Job Use Flag.
        Public JobUse() As Integer
        Public JobUseUpdate As Integer
        ' Trace Job Use Flag.
        Public TraceJobUse() As Integer
        Public TraceJobUseUpdate As Integer
        ' Result Assign
        Public ResultAssign As STR_RESULTASSIGN

        Public ResultAssign2 As STR_RESULTASSIGN
        Public ResultAssign3 As STR_RESULTASSIGN
        Public ResultAssign4 As STR_RESULTASSIGN

        Public FieldbusIOAssign As STR_FIELDBUSIOASSIGN
        '
        Public PlcData As STR_PLCLADDER_DATA
        ' Tool LED Assign
        Public TraceFastenMonitorData As STR_TRACE_FASTEN_MONI

        'PFCS Setup.
        Public PFCSSetupData As STR_PFCS_SETUP
        Public PFCSSetupDataPrev As STR_PFCS_SETUP
        Public PFCSSetupDataUpdate As Integer

        'Tools Netsetup.
        Public ToolsNetSetupData As STR_TOOLS_NET_SETUP
        Public ToolsNetSetupDataPrev As STR_TOOLS_NET_SETUP
        Public ToolsNetSetupDataUpdate As Integer

        '   Socket Tray Setup.
        Public SocketTrayInfo As STR_SOCKET_TRAY_SYS_INFO
        '   Socket Tray Setup.
        Public SocketTraySetupData As STR_SOCKET_TRAY_SETUP
        Public SocketTraySetupDataPrev As STR_SOCKET_TRAY_SETUP
        Public SocketTraySetupDataUpdate As Integer
        'Form Bind. -A
        Public frmSystemSetup_Flag As Boolean
        Public frmSystemSetup_W As frmSystemSetup
        Public frmChannelAndJobAssign_Edit As Boolean
        Public frmSystemParameterSetup_Flag As Boolean
        Public frmSystemParameterSetup_W As frmSystemParameterSetup
        Public frmSystemParameterSetup_Edit As Boolean
        Public frmProgramParameterSetup_Flag As Boolean
        Public frmProgramParameterSetup_W As frmProgramParameterSetup
        Public frmProgramParameterSetup_Edit As Boolean
        Public frmMultiChannelParameterSetup_Flag As Boolean
        Public frmMultiChannelParameterSetup_W As frmMultiChannelParameterSetup
        Public frmMultiChannelParameterSetup_Edit As Boolean
        Public frmJobParameterSetup_Flag As Boolean
        Public frmJobParameterSetup_W As frmJobParameterSetup
        Public frmJobParameterSetup_Edit As Boolean
        '   Trace Spindle
        Public frmTraceJobParameterSetup_Flag As Boolean
        Public frmTraceJobParameterSetup_W As frmTraceJobParameterSetup
        Public frmTraceJobParameterSetup_Edit As Boolean
        Public frmTraceJobParameterSetup_Step_Sync As Boolean
        '   Trace Arm system parameter
        Public frmTraceArmSystemParameterSetup_Flag As Boolean
        Public frmTraceArmSystemParameterSetup_W As frmTraceArmSystemParameterSetup
        Public frmTraceArmSystemParameterSetup_Edit As Boolean

        Public frmToolLEDAssign_Flag As Boolean
        Public frmToolLEDAssign_W As frmToolLEDAssign
        Public frmToolLEDAssign_Edit As Boolean

        Public frmFasteningResultView_Flag As Boolean
        Public frmFasteningResultView_W As frmFasteningResultView

        Public frmIDAreaAssign_Flag As Boolean
        Public frmIDAreaAssign_W As frmIDAreaAssign
        Public frmIDAreaAssign_Edit As Boolean

        Public frmFasteningResultAssign_Flag As Boolean
        Public frmFasteningResultAssign_W As frmFasteningResultAssign
        Public frmFasteningResultAssign_Edit As Boolean

        Public frmTimeSetup_Flag As Boolean
        Public frmTimeSetup_W As frmTimeSetup

        Public frmEnergyScan_Flag As Boolean
        Public frmEnergyScan_W As frmEnergyScan

        Public frmLQICheck_Flag As Boolean
        Public frmLQICheck_W As frmLQICheck

        Public frmTorqueAndAngleMonitor_Flag As Boolean
        Public frmTorqueAndAngleMonitor_W As frmTorqueAndAngleMonitor

        Public frmSystemErrorResultView_Flag As Boolean
        Public frmSystemErrorResultView_W As frmSystemErrorResultView

        Public frmIOManualOutput_Flag As Boolean
        Public frmIOManualOutput_W As frmIOManualOutput

        Public frmMentenanceLog_Flag As Boolean

        Public frmTorqueCurveHistory_Flag As Boolean
        Public frmTorqueCurveHistory_W As frmTorqueCurveHistory

        Public frmFasteningResultMonitor_Flag As Boolean
        Public frmFasteningResultMonitor_W As frmFasteningResultMonitor
        '
        Public frmPanelMonitor_Flag As Boolean
        Public frmPanelMonitor_W As frmPanelMonitor

        Public frmTorqueCurveMonitor_Flag As Boolean
        Public frmTorqueCurveMonitor_W As frmTorqueCurveMonitor

        Public frmVerify_Flag As Boolean
        Public frmVerify_W As frmVerify

        Public frmFieldBusIOAssign_Flag As Boolean
        Public frmFieldBusIOAssign_W As frmFieldBusIOAssign
        Public frmFieldBusIOAssign_Edit As Boolean

        Public frmPlcLadder_Flag As Boolean
        Public frmPlcLadder_W As frmPlcLadder
        Public frmPlcLadder_IoAssignOff As Boolean
        Public frmPlcLadder_Edit As Boolean

        ' Trace Arm GUI Setup
        Public frmTraceArmSystemSetup_Flag As Boolean
        Public frmTraceArmSystemSetup_W As frmTraceArmSystemSetup

        Public frmTraceMonitor_Flag As Boolean
        Public frmTraceMonitor_W As frmTraceMonitor

        Public frmStatisticsResultView_Flag As Boolean
        Public frmStatisticsResultView_W As frmStatisticsResultView
        ' Multiple 
        Public frmPFCSSetup_Flag As Boolean
        Public frmPFCSSetup_W As frmPFCSSetup

        ' tools new 
        Public frmToolsNetSetup_Flag As Boolean
        Public frmToolsNetSetup_W As frmToolsNetSetup

        Public frmSocketTraySetup_Flag As Boolean
        Public frmSocketyTraySetup_W As frmSocketTraySetup
        'Tool specification information
        Public Tool As STR_TOOLMODEL
        'Program Parameter Percentage
        Public dblProgramParameterPercentValue() As Double
        Public lngProgramParameterPercentValue() As Int64

        Public pMbReg As Modbus.modMbRegister
        ' MODBUS Register Class
        ' Communication stack initialization.  
        Public pMbHnr As Hnr2K.mbHnr2K
        '
        ' Open succeeded   
        Public OpenFlag As Boolean
        ' Open busy flag    
        Public OpenBusyFlag As Boolean
        ' Open mode [0:Init, 1:Open, 2:Close]
        Public OpenMode As Integer
        ' Busy flag    
        Public BusyFlag As Boolean
        Public OpenCounter As Integer

        ' Exclusive processing execution prohibited flag   
        Public bInhibitUpDownload As Object

        ' Queue
        Public WaitQueue As Queue

        'Spindle initialization.   
        Public Sub Init(ByVal pIdx As Integer, ByVal idx As Integer)
            ' GL_System.Project must already be allocated and dblPercentData already filled,
            ' because both are read below.
            ToolSw = 0
            Type = 0
            TRCPoint = 0
            TRCFlag = 0
            Port.Init()
            SysInfo.Init()
            CordlessInfo.Init()
            TraceArmSysInfo.Init()
            SysPara.Init()
            SysParaPrev.Init()
            ProgPara.Init()
            ProgParaPrev.Init()
            JobPara.Init()
            JobParaPrev.Init()
            TraceJobPara.Init()
            TraceJobParaPrev.Init()
            '
            ReDim MuChPara(CHCNTMAX)
            ReDim MuChParaPrev(CHCNTMAX)
            For cnt As Integer = 0 To CHCNTMAX - 1
                MuChPara(cnt).Init()
                MuChParaPrev(cnt).Init()
            Next cnt
            '
            IdInfo.Init()
            IOAssign.Init()
            ' Channel Use Flag.
            ReDim ChUse(CHCNTMAX)
            ' ID_MASTER is 0, so Cnt < ID_MASTER never holds, and every channel, job and trace job
            ' starts with its use flag at 0. A larger ID_MASTER would pre-enable that many entries
            ' from index 0.
            For Cnt As Integer = 0 To CHCNTMAX - 1
                ' TRACE ARM
                If (Cnt < ID_MASTER) Then
                    ChUse(Cnt) = 1
                Else
                    ChUse(Cnt) = 0
                End If
            Next Cnt
            ReDim OldChUse(CHCNTMAX)
            For Cnt As Integer = 0 To CHCNTMAX - 1
                ' TRACE ARM
                If (Cnt < ID_MASTER) Then
                    OldChUse(Cnt) = 1
                Else
                    OldChUse(Cnt) = 0
                End If
            Next Cnt
            ReDim JobUse(JOBCNTMAX)
            For Cnt As Integer = 0 To JOBCNTMAX - 1
                ' TRACE ARM
                If (Cnt < ID_MASTER) Then
                    JobUse(Cnt) = 1
                Else
                    JobUse(Cnt) = 0
                End If
            Next Cnt
            ReDim TraceJobUse(TRACEJOBCNTMAX)
            For Cnt As Integer = 0 To TRACEJOBCNTMAX - 1
                If (Cnt < ID_MASTER) Then
                    TraceJobUse(Cnt) = 1
                Else
                    TraceJobUse(Cnt) = 0
                End If
            Next Cnt
            TraceArmSysPara.Init()
            TraceArmSysParaPrev.Init()
            ChUseUpdate = 0
            JobUseUpdate = 0
            TraceJobUseUpdate = 0

            ' Each result layout reads the project at index pIdx, which must already exist. Types
            ' 0 to 3 give the history, monitor, torque and TH layouts.
            ResultAssign.Init(GL_System.Project(pIdx), 0)

            ResultAssign2.Init(GL_System.Project(pIdx), 1)
            ResultAssign3.Init(GL_System.Project(pIdx), 2)
            ResultAssign4.Init(GL_System.Project(pIdx), 3)

            FieldbusIOAssign.Init()
            PlcData.Init()
            ' ToolLedAssign must be initialized before InitColorAssign below, which copies its
            ' colors.
            ToolLedAssign.Init()
            ToolLedAssignPrev.Init()
            TraceFastenMonitorData.Init()
            ' STR_LEDASSIGN is a structure, so the status colors are copies. Later changes to
            ' ToolLedAssign reach TraceFastenMonitorData only when InitColorAssign runs again.
            TraceFastenMonitorData.InitColorAssign(Me.ToolLedAssign)
            'PFCS Setup data.
            PFCSSetupData.Init()
            PFCSSetupDataPrev.Init()

            'Tools Netsetup.
            ToolsNetSetupData.Init()
            ToolsNetSetupDataPrev.Init()

            '   Socket Tray Info
            SocketTrayInfo.Init()
            SocketTraySetupData.Init()
            SocketTraySetupDataPrev.Init()
            'Form Bind. -A
            frmTraceArmSystemSetup_Flag = False

            frmSystemSetup_Flag = False
            frmChannelAndJobAssign_Edit = False
            frmSystemParameterSetup_Flag = False
            frmSystemParameterSetup_Edit = False
            frmProgramParameterSetup_Flag = False
            frmProgramParameterSetup_Edit = False
            frmMultiChannelParameterSetup_Flag = False
            frmMultiChannelParameterSetup_Edit = False
            frmJobParameterSetup_Flag = False
            frmJobParameterSetup_Edit = False

            'Trace Spindle
            frmTraceJobParameterSetup_Flag = False
            frmTraceJobParameterSetup_Edit = False
            frmTraceJobParameterSetup_Step_Sync = False

            'Trace Arm system parameter
            frmTraceArmSystemParameterSetup_Flag = False
            frmTraceArmSystemParameterSetup_Edit = False

            frmFasteningResultView_Flag = False
            frmIDAreaAssign_Flag = False
            frmIDAreaAssign_Edit = False
            frmFasteningResultAssign_Flag = False
            frmFasteningResultAssign_Edit = False
            frmTimeSetup_Flag = False
            frmTorqueAndAngleMonitor_Flag = False
            frmSystemErrorResultView_Flag = False
            frmIOManualOutput_Flag = False
            frmMentenanceLog_Flag = False
            frmTorqueCurveHistory_Flag = False
            frmFasteningResultMonitor_Flag = False
            frmPanelMonitor_Flag = False
            frmTorqueCurveMonitor_Flag = False
            frmVerify_Flag = False
            frmFieldBusIOAssign_Flag = False
            frmFieldBusIOAssign_Edit = False

            frmToolLEDAssign_Flag = False
            frmToolLEDAssign_Edit = False
            frmTraceMonitor_Flag = False
            frmPFCSSetup_Flag = False
            frmStatisticsResultView_Flag = False
            frmPlcLadder_Flag = False
            frmPlcLadder_Edit = False

            frmEnergyScan_Flag = False
            frmLQICheck_Flag = False

            frmToolsNetSetup_Flag = False

            frmSocketTraySetup_Flag = False

            '  Tool 
            Tool.Init()
            ' Both percent arrays take their length from dblPercentData, which therefore must be
            ' filled before any spindle is initialized.
            ReDim dblProgramParameterPercentValue(dblPercentData.Length - 1)
            ReDim lngProgramParameterPercentValue(dblPercentData.Length - 1)

            'Spindle 
            pMbReg = Nothing
            ' Only spindle 0 drops its communication object and open flag here, and the other
            ' spindles keep theirs.
            If idx = 0 Then
                pMbHnr = Nothing
                OpenFlag = False
            End If
            WaitQueue = New Queue()

        End Sub
    End Structure


    ''' <summary>
    ''' Project definitions 
    ''' </summary>    
    ''' <remarks></remarks>
    Public Structure STR_PROJECT
        'project
        Public PFileName As String
        Public TabCtrlNo As Integer
        Public TreeView1 As TreeView
        Public Update As Integer
        '' Displacement permission flag (0: permission, 1: prohibited)
        Public Use As Integer
        ' Project Name
        Public Name As String
        Public CName() As String
        'Number of spindles + 1 1st spindle => l 1 
        '2nd spindle => l 2
        Public SpindleCnt As Integer
        ' Spindle specifications
        Public Spindle() As STR_SPINDLE
        'initialization file
        Public iniFile As STR_INIFILE

        Public FileVersion As String

        Public Download_TraceArm_TreeView As Boolean
        Public Upload_TraceArm_TreeView As Boolean

        Public IsFieldBusAvailable As Boolean
        Public IsSocketTrayAvailable As Boolean

        Public isFileVer As MdlFileAndCtrVer.CONTROLLER_TYPE
        Public dblIsFileVer As Double
        Public ControllerType As ZenvaLia.MdlHNRHeader.Enum_ControllerType

        Public isImportData As Boolean
        ''' <summary>
        ''' idx is this project's index in GL_System.Project. Every spindle receives it so it can
        ''' read its project back.
        ''' </summary>
        Public Sub Init(ByVal idx As Integer)
            PFileName = ""
            TabCtrlNo = 0
            Update = 0
            Use = 0
            isFileVer = MdlFileAndCtrVer.CONTROLLER_TYPE.NONE
            dblIsFileVer = 0.0
            Name = ""
            ' SpindleCnt counts from 1, so a new project has one spindle.
            SpindleCnt = 1
            ' SPINDLECNTMAX + 1 slots are allocated. Spindles 0 to 9 are initialized, and the last
            ' slot keeps default values.
            ReDim Spindle(SPINDLECNTMAX)
            ReDim CName(SPINDLECNTMAX)
            For Cnt As Integer = 0 To SPINDLECNTMAX - 1
                Spindle(Cnt).Init(idx, Cnt)
                CName(Cnt) = ""
            Next Cnt
            ' This reads GL_LanCfg(0), so GL_LanCfg must hold at least one entry before any
            ' project is initialized.
            iniFile.Init()
            Download_TraceArm_TreeView = False
            Upload_TraceArm_TreeView = False

            IsSocketTrayAvailable = True
            IsFieldBusAvailable = True

            FileVersion = ""
            ControllerType = Enum_ControllerType.Handy2000
            isImportData = False
            _ModelFunctionLimit = ModelFunctionLimit.GetInstance
            ' 0 never matches 48 or 64, so the first read of RESULTASSIGNCNTMAX rebuilds the
            ' result-assign info.
            _ResultAssignCountMax = 0
            _STR_RESULTASSIGNINFO = Nothing
        End Sub
        ''' <summary>
        ''' The maximum is 64 items when ModelFunctionLimit reports inspection-torque mode and
        ''' isLiteMoreVer14 holds for this project, and 48 items otherwise. Reading this property
        ''' also rebuilds the cached result-assign info whenever the maximum changes. On a
        ''' structure, that update only sticks when the property is read on the stored project and
        ''' not on a copy.
        ''' </summary>
        Public ReadOnly Property RESULTASSIGNCNTMAX As Integer
            Get
                If (_ModelFunctionLimit Is Nothing) Then
                    _ModelFunctionLimit = ModelFunctionLimit.GetInstance
                End If
                Dim iAssignMaxCnt As Integer = 48
                If _ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(Me) Then
                    iAssignMaxCnt = 64
                End If
                ' Project Init leaves the cache at 0, so the first read always rebuilds the info.
                If ((_ResultAssignCountMax <> iAssignMaxCnt)) Then
                    ' The new count is stored before Init runs. STR_RESULTASSIGNINFO.Init reads
                    ' RESULTASSIGNCNTMAX back from the project, and if the old count were still
                    ' stored, that read would come back here again and again.
                    _ResultAssignCountMax = iAssignMaxCnt
                    _STR_RESULTASSIGNINFO.Init(Me)
                End If
                Return iAssignMaxCnt
            End Get
        End Property

        Public _ModelFunctionLimit As ModelFunctionLimit
        ''' <summary>
        ''' This cached maximum is 0 until RESULTASSIGNCNTMAX is first read. LIST_EOR_RESULT_FLD_SZ
        ''' reads the cache directly.
        ''' </summary>
        Private _ResultAssignCountMax As Integer

        ''' <summary>
        ''' Picks the column-width table for result lists. With no explicit selection it follows the
        ''' cached count rather than RESULTASSIGNCNTMAX, so while the cache is still 0 it returns
        ''' the 48-item widths.
        ''' </summary>
        Public ReadOnly Property LIST_EOR_RESULT_FLD_SZ(Optional ByVal selectResultAssign As MdlHNRHeader.enSelectResultAssign = MdlHNRHeader.enSelectResultAssign.None) As Integer()
            Get
                '' Standard
                If (selectResultAssign = MdlHNRHeader.enSelectResultAssign.Standard) Then
                    Return MdlHNRHeader.LIST_EOR_RESULT_FLD_SZ48
                ElseIf (selectResultAssign = MdlHNRHeader.enSelectResultAssign.InspectionTrq) Then
                    Return MdlHNRHeader.LIST_EOR_RESULT_FLD_SZ64
                Else
                    If (Me._ResultAssignCountMax = 48) Then
                        Return MdlHNRHeader.LIST_EOR_RESULT_FLD_SZ48
                    ElseIf (Me._ResultAssignCountMax = RESULTASSIGNCNTMAX64) Then
                        Return MdlHNRHeader.LIST_EOR_RESULT_FLD_SZ64
                    Else
                        Return MdlHNRHeader.LIST_EOR_RESULT_FLD_SZ48
                    End If
                End If
            End Get
        End Property
        ''' <summary>
        ''' This field is built on first read of RESULTASSIGNINFO and rebuilt by RESULTASSIGNCNTMAX
        ''' whenever the maximum changes.
        ''' </summary>
        Private _STR_RESULTASSIGNINFO As STR_RESULTASSIGNINFO

        Public ReadOnly Property RESULTASSIGNINFO As STR_RESULTASSIGNINFO
            Get
                ' Project Init resets this field to its default, where HistDef is Nothing, so the
                ' first read here builds it.
                If (Me._STR_RESULTASSIGNINFO.HistDef Is Nothing) Then
                    Me._STR_RESULTASSIGNINFO.Init(Me)
                End If
                Return Me._STR_RESULTASSIGNINFO
            End Get
        End Property

    End Structure
    ''' <summary>
    ''' System definitions
    ''' </summary>
    Public Structure STR_SYSTEM
        '
        Public ProjectCnt As Integer
        ''' <summary>
        ''' Project
        ''' </summary>
        Public Project() As STR_PROJECT
        'Event MessageLog
        Public alLogMessage As ArrayList
        Public swLogMessage As Stopwatch
        '
        Public blShowData As Boolean
        ''' <summary>
        ''' Spindle setup reads GL_System.Project(pIdx), which is the array allocated here only when
        ''' this runs on GL_System itself. GL_LanCfg and dblPercentData must be loaded beforehand.
        ''' </summary>
        Public Sub Init()
            ' ProjectCnt starts at 0 even though every project slot is initialized below.
            ProjectCnt = 0
            alLogMessage = New ArrayList
            swLogMessage = New Stopwatch
            blShowData = False

            ' There are PROJECTCNTMAX + 1 slots, and projects 0 to 9 are initialized.
            ReDim Project(PROJECTCNTMAX)
            For Cnt As Integer = 0 To PROJECTCNTMAX - 1
                Project(Cnt).Init(Cnt)
            Next Cnt

        End Sub

    End Structure
    ''' <summary>
    ''' Result Assign information
    ''' </summary>
    Public Structure STR_RESULTASSIGNINFO
        Public MonUse() As Boolean
        Public MonDef() As Boolean
        Public TrqUse() As Boolean
        Public TrqDef() As Boolean
        Public THUse() As Boolean
        Public THDef() As Boolean
        'History
        Public HistUse() As Boolean
        Public HistDef() As Boolean
        Public iIndexPosX As Integer
        Public iIndexPosY As Integer
        Public iIndexPosZ As Integer
        Public iIndexMSPJudg As Integer
        ''' <summary>
        ''' Fills the per-item flags in layout order, with SpindleNo as the running item index.
        ''' STR_RESULTASSIGN.Init assigns an item when its Use flag is set, and for a Handy2000
        ''' controller only when its Def flag is set as well.
        ''' </summary>
        Public Sub Init(ByRef pro As STR_PROJECT, Optional selectResultAssign As enSelectResultAssign = enSelectResultAssign.None)
            'Limited branch.
            Dim MdlFL As ModelFunctionLimit = ModelFunctionLimit.GetInstance
            Dim bAssignExItem As Boolean = (MdlFL.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(pro))
            Dim SpindleNo As Integer
            ' Items 0 to 47 are always written, and the extra block writes items 48 to 63. So
            ' bAssignExItem may be True only when iMaxAssignNo is 64. With no selection, both come
            ' from the same inspection-torque and isLiteMoreVer14 test, and each explicit
            ' selection sets the two together.
            Dim iMaxAssignNo As Integer = pro.RESULTASSIGNCNTMAX
            If (selectResultAssign = enSelectResultAssign.Standard) Then
                iMaxAssignNo = 48
                bAssignExItem = False
            ElseIf (selectResultAssign = enSelectResultAssign.InspectionTrq) Then
                iMaxAssignNo = RESULTASSIGNCNTMAX64
                bAssignExItem = True
            End If

            ReDim MonUse(iMaxAssignNo - 1)
            ReDim MonDef(iMaxAssignNo - 1)
            ReDim TrqUse(iMaxAssignNo - 1)
            ReDim TrqDef(iMaxAssignNo - 1)
            ReDim THUse(iMaxAssignNo - 1)
            ReDim THDef(iMaxAssignNo - 1)
            ReDim HistUse(iMaxAssignNo - 1)
            ReDim HistDef(iMaxAssignNo - 1)

            ' Item map: 0 to 6 and 24, 25 are used and defaulted in every view. 7 to 15 are usable
            ' but off by default. 16 to 18 are the X, Y and Z step positions. 19 and 20 are off
            ' everywhere. 35 is the tool model, shown in history only. 36 is the system error
            ' number, shown in monitor and history. 38 is judge 2, defaulted but never usable. 46
            ' is the multi-spindle judge. 47 appears in torque and TH only.
            SpindleNo = 0
            ' ID
            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            '  Step Position X
            ' TraceArm showing yes.
            iIndexPosX = SpindleNo
            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1
            '   Step Position Y
            ' TraceArm showing yes.
            iIndexPosY = SpindleNo
            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            ' Step Position Z
            ' TraceArm showing yes.
            iIndexPosZ = SpindleNo
            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1
            '
            MonUse(SpindleNo) = False
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = False
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = False
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = False
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1
            '
            MonUse(SpindleNo) = False
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = False
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = False
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = False
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            ' Tool model
            MonUse(SpindleNo) = False
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = False
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = False
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            ' System error No
            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = False
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = False
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            ' Judge 2
            MonUse(SpindleNo) = False
            MonDef(SpindleNo) = True
            TrqUse(SpindleNo) = False
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = False
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = False
            HistDef(SpindleNo) = True
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            ' Multi spindle judge
            iIndexMSPJudg = SpindleNo
            ' STR_RESULTASSIGN.Init never assigns this item, whatever the controller. RA_JUDGE3
            ' names the same index, 46.
            MonUse(SpindleNo) = True
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = False
            THUse(SpindleNo) = True
            THDef(SpindleNo) = False
            HistUse(SpindleNo) = True
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            ' This is the last item of the 48-item layout.
            MonUse(SpindleNo) = False
            MonDef(SpindleNo) = False
            TrqUse(SpindleNo) = True
            TrqDef(SpindleNo) = True
            THUse(SpindleNo) = True
            THDef(SpindleNo) = True
            HistUse(SpindleNo) = False
            HistDef(SpindleNo) = False
            SpindleNo = SpindleNo + 1

            ' In the 64-item layout, items 48 to 57 are usable, and 58 to 63 stay off in every
            ' view.
            If (bAssignExItem) Then
                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                MonUse(SpindleNo) = (True)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (True)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (True)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (True)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                'Spare
                MonUse(SpindleNo) = (False)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (False)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (False)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (False)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                'Spare
                MonUse(SpindleNo) = (False)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (False)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (False)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (False)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                'Spare
                MonUse(SpindleNo) = (False)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (False)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (False)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (False)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                'Spare
                MonUse(SpindleNo) = (False)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (False)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (False)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (False)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                'Spare
                MonUse(SpindleNo) = (False)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (False)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (False)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (False)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

                'Spare
                MonUse(SpindleNo) = (False)
                MonDef(SpindleNo) = (False)
                TrqUse(SpindleNo) = (False)
                TrqDef(SpindleNo) = (False)
                THUse(SpindleNo) = (False)
                THDef(SpindleNo) = (False)
                HistUse(SpindleNo) = (False)
                HistDef(SpindleNo) = (False)
                SpindleNo = SpindleNo + 1

            End If

        End Sub
    End Structure

    Public Structure STR_TRACE_FASTEN_MONI_POSITION
        Public LayoutAssign As Integer
        Public PointLayoutPos As Point
        Public EorLayoutPos As Point
        'JobNo
        Public JobNo As Integer
        'StepNo
        Public StepNo As Integer
        Public Sub Init()
            LayoutAssign = 0
            PointLayoutPos.X = 0
            PointLayoutPos.Y = 0
            EorLayoutPos.X = 0
            EorLayoutPos.Y = 0
            JobNo = 0
            StepNo = 0
        End Sub
    End Structure
    Public Structure STR_TRACE_FASTEN_MONI_PANEL
        'Disp
        Public Disp As Integer
        Public PanelName As String
        Public ImagePath As String
        Public ImagePos As Point
        Public ImageSize As Size
        Public AssignStartJobNo As Integer
        Public AssignEndJobNo As Integer
        Public PosData() As STR_TRACE_FASTEN_MONI_POSITION
        Public JobJudgePos As Point
    End Structure
    ''' <summary>
    '''  Monitor information definitions
    ''' </summary>    
    Public Structure STR_TRACE_FASTEN_MONI
        '   for checking.
        Public Update As Integer
        Public PanelData() As STR_TRACE_FASTEN_MONI_PANEL
        '   NONE
        Public StatusColor() As STR_LEDASSIGN
        '   0 : History No
        '   1 : Nx
        '   2 : 1Men
        '   3 : Sys Err No
        '   4 : Sys Err Type.
        Public EorDispData() As Integer
        'Display use assign.
        Public Sub Init()
            ' Init must run before InitColorAssign, which indexes into StatusColor.
            Update = 0
            '       TRACEARM_FASTEN_MONI_PANEL
            ReDim PanelData(TRACEFASTENMONIPANELMAX)
            ' PanelData has TRACEFASTENMONIPANELMAX + 1 (4) entries.
            For Cnt As Integer = 0 To PanelData.Length - 1
                PanelData(Cnt).Init()
            Next Cnt
            '       TRACE_FASTEN_MONI_STS
            ReDim StatusColor(TRACE_FASTEN_MONI_STS.EndOfNum)
            ' StatusColor has EndOfNum + 1 (28) entries, one per status plus one at index
            ' EndOfNum.
            For Cnt As Integer = 0 To StatusColor.Length - 1
                StatusColor(Cnt).Color = LED_ASSIGN_COLOR.None
                StatusColor(Cnt).Flash = LED_ASSIGN_FLASH.None
            Next Cnt
            '       0 : History No
            '       1 : Nx
            '       2 : 1Men
            '       3 : Sys Err No
            '       4 : Sys Err Type.
            ReDim EorDispData(4)
            EorDispData(0) = 6
            EorDispData(1) = 7
            EorDispData(2) = 9
            EorDispData(3) = 10
            EorDispData(4) = 38
        End Sub
        ''' <summary>
        ''' Copies the tool LED settings by value. NotFastenAxis is solid black and NextFastenAxis
        ''' is flashing black. HighNg and LowNg are always solid red, whatever the LED assignment
        ''' holds.
        ''' </summary>
        Public Sub InitColorAssign(ByVal ToolLedAssign As STR_TOOLLEDASSIGN)
            'Not Exec
            StatusColor(TRACE_FASTEN_MONI_STS.NotFastenAxis).Color = LED_ASSIGN_COLOR.Black  ' FIF_BLACK
            StatusColor(TRACE_FASTEN_MONI_STS.NotFastenAxis).Flash = LED_ASSIGN_FLASH.None  'PSL_SOLID
            'Next
            StatusColor(TRACE_FASTEN_MONI_STS.NextFastenAxis).Color = LED_ASSIGN_COLOR.Black  'FIF_BLACK
            StatusColor(TRACE_FASTEN_MONI_STS.NextFastenAxis).Flash = LED_ASSIGN_FLASH.Flash  'PSL_FLASH
            'ToolCw
            StatusColor(TRACE_FASTEN_MONI_STS.ToolCwDir) = ToolLedAssign.S_PRM_TOOL_CW_LED
            'ToolCcw
            StatusColor(TRACE_FASTEN_MONI_STS.ToolCcwDir) = ToolLedAssign.S_PRM_TOOL_CCW_LED
            'SysErr
            StatusColor(TRACE_FASTEN_MONI_STS.SysError) = ToolLedAssign.S_PRM_SYS_ERROR_LED
            'Reset
            StatusColor(TRACE_FASTEN_MONI_STS.Reset) = ToolLedAssign.S_PRM_RESET_LED
            'OK
            StatusColor(TRACE_FASTEN_MONI_STS.Ok) = ToolLedAssign.S_PRM_OK_LED
            'High NG
            StatusColor(TRACE_FASTEN_MONI_STS.HighNg).Color = LED_ASSIGN_COLOR.Red 'ModifyFifColor.FIF_RED
            StatusColor(TRACE_FASTEN_MONI_STS.HighNg).Flash = LED_ASSIGN_FLASH.None 'PSL_SOLID
            'Low NG
            StatusColor(TRACE_FASTEN_MONI_STS.LowNg).Color = LED_ASSIGN_COLOR.Red 'ModifyFifColor.FIF_RED
            StatusColor(TRACE_FASTEN_MONI_STS.LowNg).Flash = LED_ASSIGN_FLASH.None  'PSL_SOLID
            'Job OK
            StatusColor(TRACE_FASTEN_MONI_STS.JobOk) = ToolLedAssign.S_PRM_JOB_OK_LED
            'Job NG
            StatusColor(TRACE_FASTEN_MONI_STS.JobNg) = ToolLedAssign.S_PRM_JOB_NG_LED
            'Nx OK
            StatusColor(TRACE_FASTEN_MONI_STS.NxOk) = ToolLedAssign.S_PRM_NX_OK_LED
            'Nx NG
            StatusColor(TRACE_FASTEN_MONI_STS.NxNg) = ToolLedAssign.S_PRM_NX_NG_LED
            'Lock
            StatusColor(TRACE_FASTEN_MONI_STS.Lock) = ToolLedAssign.S_PRM_LOCK_LED
            'ToolLock
            StatusColor(TRACE_FASTEN_MONI_STS.ToolLock) = ToolLedAssign.S_PRM_TOOL_LOCK_LED
            'ChInvalid
            StatusColor(TRACE_FASTEN_MONI_STS.ChInvalid) = ToolLedAssign.S_PRM_CH_INVALID_LED
            'JobInvalid
            StatusColor(TRACE_FASTEN_MONI_STS.JobInvalid) = ToolLedAssign.S_PRM_JOB_INVALID_LED
            'IdInvalid
            StatusColor(TRACE_FASTEN_MONI_STS.IdInvalid) = ToolLedAssign.S_PRM_ID_INVALID_LED
            'TightenInvalid
            StatusColor(TRACE_FASTEN_MONI_STS.TightenInvalid) = ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED
            'RevInvalid
            StatusColor(TRACE_FASTEN_MONI_STS.RevInvalid) = ToolLedAssign.S_PRM_REV_INVALID_LED
            'PosInvalid
            StatusColor(TRACE_FASTEN_MONI_STS.PosInvalid) = ToolLedAssign.S_PRM_POS_INVALID_LED
            '   WirelessNot Cnnect LED.
            StatusColor(TRACE_FASTEN_MONI_STS.WirelessNotCnnect) = ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED
            '   Battery Empty LED.
            StatusColor(TRACE_FASTEN_MONI_STS.BatteryEmpty) = ToolLedAssign.S_PRM_BATTERY_EMPTY_LED
            '   Sending Result Data LED.
            StatusColor(TRACE_FASTEN_MONI_STS.SendingResultData) = ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED
            '   Battery Alarm LED.
            StatusColor(TRACE_FASTEN_MONI_STS.BatteryAlarm) = ToolLedAssign.S_PRM_BATTERY_ALARM_LED
            'UpdatingParam LED.
            StatusColor(TRACE_FASTEN_MONI_STS.UpdatingParam) = ToolLedAssign.S_PRM_UPDATING_PARAM_LED
            '   Socket Tray Not Ready LED.
            StatusColor(TRACE_FASTEN_MONI_STS.SocketTrayNotReady) = ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED
        End Sub
    End Structure
    ''' <summary>
    ''' Controller types
    ''' </summary>    
    Public Enum Enum_ControllerType
        ''' <summary>
        ''' The order matters. STR_RESULTASSIGN.Init treats any value of 1 or more as a
        ''' non-Handy2000 controller, and the Export_ version arrays use the same 0, 1, 2 order.
        ''' </summary>
        Handy2000
        Handy2000Lite
        Handy2000CordLess
    End Enum
    Public Enum Handy2000LiteFieldbus
        Non
        DeviceNet
        Profibus
        CCLink
        EthernetIP
        ProfiNet
    End Enum
    Public Enum LED_ASSIGN_COLOR
        ''' <summary>
        ''' None is 0, so a new STR_LEDASSIGN starts with no color and no flashing.
        ''' </summary>
        None
        Blue
        Green
        Yellow
        Red
        White
        SkyBlue
        Purple
        Black
        Gray
    End Enum
    Public Enum LED_ASSIGN_FLASH
        None
        Flash
    End Enum
    ''' <summary>
    ''' COM definitions
    ''' </summary>      
    Public Structure STR_COM
        Public Port As Integer
        Public Bps As Int64
        Public Pari As Integer
        Public DataLen As Integer
        Public StopBit As Integer
        Public BpsFlag As Boolean
        Public Dtr As Boolean
        Public Rts As Boolean
    End Structure

    <Serializable()> Public Structure STR_COM_CFG
        Dim Name As String
        Dim ComPort As String
        Dim PortNo As Integer
    End Structure

    ''' <summary>
    ''' Fastener results Assignment information
    ''' </summary>
    Public Structure STR_FASTENINGRESULTASSIGN
        Public Assign As String
        Public Width As Integer
        ' True if "definition" is disabled for gray.
        Public BitPos As Integer
    End Structure

    Public Structure STR_FIELD
        Public sName As String
        Public iType As Integer
        ' H register. to True.
        Public iReg As Integer
        ' L register. to False.
        Public lAdr As Int64
        ' LSB register Address.
        Public iFlag As Integer
        ' Register's (The high and low bytes flag )  
        Public bSpace As Boolean
        ' MSBLSB flag.
        Public bHighByte As Boolean
    End Structure

    ''' <summary>
    ''' FIELD BUS Information that is registered address definitions
    ''' </summary>      
    Public Structure STR_FIELDBUS_TYPE
        ' Field Bus Type No.
        Public iNo As Integer
        ' Field Bus Type Name
        Public sTypeName As String
        ' Field Bus Type Value.
        Public iTypeValue As Integer
    End Structure

    ''' <summary>
    ''' LAN definitions
    ''' </summary>    
    Public Structure STR_LAN
        ' LAN (Controller) parameters.
        Public IPAddress As String
        Public NetMask As String
        Public Gateway As String
        Public DNS As String
    End Structure

    <Serializable()> Public Structure STR_LAN_CFG
        ' Controller port setup.Title
        Dim Name As String
        ' Slave Address.
        Dim IPAddress As String
    End Structure

    ''' <summary>
    ''' Because this is a structure, assigning it copies both fields.
    ''' </summary>
    Public Structure STR_LEDASSIGN
        Public Color As LED_ASSIGN_COLOR
        Public Flash As LED_ASSIGN_FLASH
    End Structure

    ''' <summary>
    ''' One select in the SYSTEM ERROR definitions
    ''' </summary>  
    Public Structure STR_NGTABLE
        ' Error text when Bit is displayed.
        Public Bit As UInteger
        Public Msg As String
    End Structure

    Public Structure STR_SYSERRORMSG
        ' SystemError message.
        Dim No As Int64
        Dim Msg As String
    End Structure

    ''' <summary>
    ''' Tab pagel Definitions
    ''' </summary>         
    Public Structure STR_TABCTRL
        'Tab Page usage. 0: unused
        Public Use As Integer
        Public TabPageIcon As Icon
        Public ForeColor As Color
        Public BackColor As Color
    End Structure

    ''' <summary>
    ''' USB information that is registered address definitions
    ''' </summary>   
    Public Structure STR_USB
        ' USB information.
        Public Port As String
    End Structure

    ''' <summary>
    ''' VIO Definition
    ''' </summary>   
    Public Structure STR_VIO
        ' IDX.
        Public iNo As Integer
        '   Register Name.
        Public sName As String
        ' H register. to True.
        Public iType As Integer
        ' L register. to False.
        Public iReg As Integer
        ' LSB register Address.
        Public lAdr As Int64
        ' Register's (The high and low bytes flag )  
        Public iFlag As Integer
        ' Register's (The high and low bytes flag )  
        Public bHighByte As Boolean
        'MSBLSB flag.
        Public iNotUsed As Integer
        Public iBCDorCH As Integer
    End Structure

    ''' <summary>
    ''' Trace fastening monitor status
    ''' </summary>
    Public Enum TRACE_FASTEN_MONI_STS
        NotFastenAxis = 0
        NextFastenAxis = 1
        ToolCwDir = 2
        ToolCcwDir = 3
        SysError = 4
        Reset = 5
        Ok = 6
        HighNg = 7
        LowNg = 8
        JobOk = 9
        JobNg = 10
        NxOk = 11
        NxNg = 12
        Lock = 13
        ToolLock = 14
        ChInvalid = 15
        JobInvalid = 16
        RevInvalid = 17
        IdInvalid = 18
        TightenInvalid = 19
        PosInvalid = 20
        WirelessNotCnnect = 21
        BatteryEmpty = 22
        SendingResultData = 23
        BatteryAlarm = 24
        UpdatingParam = 25
        SocketTrayNotReady = 26
        ''' <summary>
        ''' This value sizes StatusColor. New states go before it, and it must stay the highest
        ''' value.
        ''' </summary>
        EndOfNum = 27
    End Enum

    ''' <summary>
    ''' Member names give the percentage, while the values count up from 0, so per50 is 9 and per125
    ''' is 13.
    ''' </summary>
    Public Enum enmPercentData
        per00 = 0
        per03 = 1
        per06 = 2
        per08 = 3
        per10 = 4
        per20 = 5
        per30 = 6
        per33 = 7
        per40 = 8
        per50 = 9
        per60 = 10
        per100 = 11
        per120 = 12
        per125 = 13

    End Enum
    Public Enum enmRounding
        Round = 0
        Foor = 1
        Ceiling = 2
    End Enum
    Public Enum enmUnit
        Nm = 0
        Kgfm = 1
        ftlbs = 2
        ''' <summary>
        ''' Its value is 3, the same as INT_VAL_INLBS.
        ''' </summary>
        inlbs = 3
    End Enum

    ''' <summary>
    ''' Members after Assign take implicit values counting on from 8, so SystemParameterSetup is 9
    ''' and SocketTraySetup is 41. Inserting a member shifts every later value.
    ''' </summary>
    Public Enum enmTreeViewMsg
        Non = 0
        PortSetup = 1
        SystemInfo = 2
        PowerheadName_TypeSettings = 3
        Parameter = 4
        Monitor = 5
        Data = 6
        Maintenance = 7
        Assign = 8
        '       Parameter
        SystemParameterSetup
        Program
        MultiChannel
        JOB
        '       Monitor
        FasteningResultMonitor
        TorqueCurveMonitor
        PanelMonitor
        '       Data
        FasteningResultHistory
        SystemErrorHistory
        TorqueCurveHistory
        '       Maintenance
        MaintenanceLog
        IOMonitorAndOutput
        TorqueAndAngleMonitor
        TimeSetup
        EnergyScan
        LQICheck
        '       Assign
        IOAssign
        FastenResultItemAssign
        FieldbusIOAssign
        VINFunctionAssign
        StatisticsHistory
        PLCLadder
        ToolLEDAssign
        ' Trace arm
        TRACEARM
        TRACEARMSystem
        TRACEARMJOBAndTeaching
        TRACEARMMonitor
        TRACEARMFasteningMonitor
        TRACEARMSystemInfo
        PFCSSettings
        RelayUnit
        ToolsNetSetup
        SocketTraySetup
    End Enum

End Module
