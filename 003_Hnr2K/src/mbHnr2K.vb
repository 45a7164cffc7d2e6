' Wraps a MODBUS master and keeps a local cache of coils, discrete inputs, input registers,
' holding registers and extended memory files in the slot pMbData(pRegHndlIdx). Read methods fetch
' through modMbMaster and copy whatever comes back into that slot. Write methods either store the
' data in the slot first and then send it, or build the frame from the slot when no buffer is
' passed. The Conv* helpers work only on the cache: they pack 32-bit numbers and Shift_JIS text
' into 16-bit registers and back, so a write is Conv*To then Write*Multi and a read is Read*Multi
' then a Conv*Long call. FileSystemMode makes every port and transfer method return at once.
Imports System.Text
Imports System.IO.Ports
Imports Modbus

''' <summary>
''' Owns one modMbMaster, created in the constructor and disposed in Dispose, plus up to 31 cached
''' register sets. The ID argument of each transfer method goes only to the master. The cache slot
''' is whichever pRegHndlIdx was last selected, so callers must pick the slot before reading or
''' writing through it.
''' </summary>
Public Class mbHnr2K
    Implements IDisposable


    ''' <summary>
    ''' Three controller variants. With no explicit values, VB numbers them 0, 1 and 2 in
    ''' declaration order, so reordering the members changes their numeric values.
    ''' </summary>
    Public Enum Enum_ControllerType
        Handy2000
        Handy2000Lite
        Handy2000CordLess
    End Enum


    ''' <summary>
    ''' Port kinds are distinct bits: 1, 2 and 4. The constructor that takes a kind and OpenPort
    ''' store such a value in pPortKind and pass it unchanged to modMbMaster.OpenPort. This class
    ''' gives the numbers no other meaning.
    ''' </summary>
    Public Const MODE_SERIAL As Integer = 1
    Public Const MODE_TCPIP As Integer = 2
    Public Const MODE_USB As Integer = 4

    '
    'MODBUS master object
    '
    Private pMbMaster As modMbMaster
    ''' <summary>
    ''' Exposes the master that every transfer and port method forwards to. If the setter replaces
    ''' it, later calls and Dispose use the new object. The replaced master is not disposed here, so
    ''' whoever swaps it owns the old one.
    ''' </summary>
    Public Property MbMaster() As modMbMaster
        Get
            MbMaster = pMbMaster
        End Get
        Set(ByVal value As modMbMaster)
            pMbMaster = value
        End Set
    End Property

    ''' <summary>
    ''' Port kind handed to modMbMaster.OpenPort. It stays 0 unless the constructor with a kind, or
    ''' an OpenPort call with PortKind above 0, sets it. An OpenPort call with 0 reuses the last
    ''' stored kind.
    ''' </summary>
    Private pPortKind As Integer = 0

    '
    'The MODBUS register data
    '
    Private pMbData(30) As modMbRegister
    ''' <summary>
    ''' Index into pMbData of the cache slot that every read, write and conversion method uses. The
    ''' constructor sets it to 0; SetMbRegisterByID and GetMbRegister set it to ID - 1. It persists
    ''' between calls, so GetMbRegister(2) redirects all following cache updates to pMbData(1) until
    ''' another selection. pMbData(30) has 31 slots, indexes 0 to 30, so IDs 1 to 31 map into range.
    ''' </summary>
    Private pRegHndlIdx As Integer = 0

    '
    'File System mode flag
    '
    Private pFileSystemMode As Boolean = False
    Public Property FileSystemMode() As Boolean
        Get
            FileSystemMode = pFileSystemMode
        End Get
        Set(ByVal value As Boolean)
            pFileSystemMode = value
        End Set
    End Property

    ''' <summary>
    ''' COIL_ON and COIL_OFF are the 1 and 0 that WriteCoilSingle stores into a Byte and sends.
    ''' ReadCoilSingle also reports 1 or 0, and -1 on a failed read.
    ''' </summary>
    Public Const COIL_ON As Integer = &H1
    Public Const COIL_OFF As Integer = &H0
    ''' <summary>
    ''' Blocks are described by a count (_MAX) and the address of the first element (01). Here 16
    ''' coils start at 0, so they occupy 0 through &amp;HF. The relay block of 2 at &amp;H20 and the
    ''' remote block of 16 at &amp;H30 follow the same rule, covering &amp;H20-&amp;H21 and
    ''' &amp;H30-&amp;H3F.
    ''' </summary>
    Public Const COIL_OUT_MAX As Integer = &H10
    Public Const COIL_OUT01 As Integer = &H0
    Public Const COIL_RELAY_OUT_MAX As Integer = &H2
    Public Const COIL_RELAY_OUT01 As Integer = &H20
    Public Const COIL_REMOTE_OUT_MAX As Integer = &H10
    Public Const COIL_REMOTE_OUT01 As Integer = &H30
    Public Const COIL_START As Integer = &H50
    Public Const COIL_REVERSE As Integer = &H51
    Public Const COIL_RUN As Integer = &H52
    Public Const COIL_LOCK As Integer = &H53
    Public Const COIL_REJECT As Integer = &H54
    Public Const COIL_RESET As Integer = &H55
    Public Const COIL_JOB_START As Integer = &H56
    Public Const COIL_DATAOUT As Integer = &H57
    ''' <summary>
    ''' Seven consecutive coils, &amp;H58 through &amp;H5E, carry the weights 1 to 64 in their
    ''' names. Read as a binary number, turning on the 01, 04 and 32 coils gives 1 + 4 + 32 = 37,
    ''' and all seven together give 127.
    ''' </summary>
    Public Const COIL_CH_SELECT01 As Integer = &H58
    Public Const COIL_CH_SELECT02 As Integer = &H59
    Public Const COIL_CH_SELECT04 As Integer = &H5A
    Public Const COIL_CH_SELECT08 As Integer = &H5B
    Public Const COIL_CH_SELECT16 As Integer = &H5C
    Public Const COIL_CH_SELECT32 As Integer = &H5D
    Public Const COIL_CH_SELECT64 As Integer = &H5E
    Public Const COIL_IO_STOP As Integer = &H66
    Public Const COIL_S_START As Integer = &H67
    Public Const COIL_COUNTER_RESET As Integer = &H68
    ''' <summary>
    ''' COIL_SET_CH1 starts a block of COIL_SET_CH_MAX = 32 coils, &amp;H69 through &amp;H88. The
    ''' block ends exactly below COIL_LOCK_NC at &amp;H89.
    ''' </summary>
    Public Const COIL_SET_CH_MAX As Integer = &H20
    Public Const COIL_SET_CH1 As Integer = &H69
    Public Const COIL_LOCK_NC As Integer = &H89
    Public Const COIL_TOOL_TIGHTENING_DISABLE As Integer = &H8A
    Public Const COIL_START_PULSE As Integer = &H8B
    Public Const COIL_COUNT_INCREMENT As Integer = &H8C
    Public Const COIL_COUNT_DECREMENT As Integer = &H8D
    Public Const COIL_RESTART_JOB As Integer = &H8E
    Public Const COIL_BYPASS_CHANNEL As Integer = &H8F
    Public Const COIL_ABORT_JOB As Integer = &H90
    Public Const COIL_JOB_OFF As Integer = &H91
    Public Const COIL_VIN_STROBE As Integer = &H92
    Public Const COIL_TOOL_LOOSING_DISABLE As Integer = &H93
    Public Const COIL_CH_INT_SELECT As Integer = &HA3
    Public Const COIL_CH_EXT_SELECT As Integer = &HA4
    Public Const COIL_JOB_INT_SELECT As Integer = &HA5
    Public Const COIL_JOB_EXT_SELECT As Integer = &HA6
    Public Const COIL_ID_SELECT As Integer = &HA7
    Public Const COIL_PFCS_VIN_REQUEST As Integer = &HA8
    Public Const COIL_STRAY_CUT_OFF As Integer = &HA9
    Public Const COIL_SUBSCRIPTION1 As Integer = &HAA
    ''' <summary>
    ''' Coils &amp;HF0 through &amp;H12E form a run broken only at &amp;H110-&amp;H11B, &amp;H11F
    ''' and &amp;H124. Each name marks one address, and none of these constants carries a length.
    ''' </summary>
    Public Const COIL_INIT_SYS_PARAM As Integer = &HF0
    Public Const COIL_INIT_FAS_PARAM As Integer = &HF1
    Public Const COIL_INIT_JOB_PARAM As Integer = &HF2
    Public Const COIL_WRITE_SYS_PARAM As Integer = &HF3
    Public Const COIL_WRITE_FAS_PARAM As Integer = &HF4
    Public Const COIL_WRITE_JOB_PARAM As Integer = &HF5
    Public Const COIL_READ_SYS_PARAM As Integer = &HF6
    Public Const COIL_READ_FAS_PARAM As Integer = &HF7
    Public Const COIL_READ_JOB_PARAM As Integer = &HF8
    Public Const COIL_WRITE_TOOL_ID As Integer = &HF9
    Public Const COIL_READ_TOOL_ID As Integer = &HFA
    Public Const COIL_INIT_PRT_PORT As Integer = &HFB
    Public Const COIL_INIT_ETHERNET As Integer = &HFC
    Public Const COIL_INIT_PLC_PORT As Integer = &HFD
    Public Const COIL_INIT_BCR_PORT As Integer = &HFE
    Public Const COIL_INIT_DP_PORT As Integer = &HFF
    Public Const COIL_SYSTEM_CHECK As Integer = &H100
    Public Const COIL_CLR_CURRENT_ANGLE As Integer = &H101
    Public Const COIL_CLR_CURRENT_PEAK_TORQUE As Integer = &H102
    Public Const COIL_CAL_CONTROL_ON As Integer = &H103
    Public Const COIL_CAL_CONTROL_OFF As Integer = &H104
    Public Const COIL_DIRECT_MULTISPINDLE As Integer = &H105
    Public Const COIL_ERASE_TOOL_SYS_ERR As Integer = &H106
    Public Const COIL_READ_TOOL_SYS_ERR As Integer = &H107
    Public Const COIL_WRITE_ID_AREA As Integer = &H108
    Public Const COIL_CLEAR_ID_AREA As Integer = &H109
    Public Const COIL_INIT_TRACE_JOB_PARAM As Integer = &H10A
    Public Const COIL_WRITE_TRACE_JOB_PARAM As Integer = &H10B
    Public Const COIL_READ_TRCJOB_PARAM As Integer = &H10C
    Public Const COIL_CLEAR_TRACE_POSITION As Integer = &H10D
    Public Const COIL_WRITE_TRACE_POSITION As Integer = &H10E
    Public Const COIL_READ_TRACE_POSITION As Integer = &H10F
    Public Const COIL_WRITE_SYSTEM_DIP_SW As Integer = &H11C
    Public Const COIL_WRITE_RELAY_UNIT_INFO As Integer = &H11D
    Public Const COIL_INIT_RELAY_UNIT_INFO As Integer = &H11E
    Public Const COIL_CLR_SYS_ERR As Integer = &H120
    Public Const COIL_CLR_RESULT_DATA As Integer = &H121
    Public Const COIL_READ_CLOCK As Integer = &H122
    Public Const COIL_WRITE_CLOCK As Integer = &H123
    Public Const COIL_WRITE_IO_ALLOCATION_AREA As Integer = &H125
    Public Const COIL_WRITE_PLC_DEVICE_AREA As Integer = &H126
    ''' <summary>
    ''' Sixteen write coils numbered 0 to 15 sit at &amp;H127 through &amp;H136. The sixteen
    ''' matching read coils continue at &amp;H137 through &amp;H146, so the read coil for index n is
    ''' the write coil plus 16.
    ''' </summary>
    Public Const COIL_WRITE_TO_EEPROM_0 As Integer = &H127
    Public Const COIL_WRITE_TO_EEPROM_1 As Integer = &H128
    Public Const COIL_WRITE_TO_EEPROM_2 As Integer = &H129
    Public Const COIL_WRITE_TO_EEPROM_3 As Integer = &H12A
    Public Const COIL_WRITE_TO_EEPROM_4 As Integer = &H12B
    Public Const COIL_WRITE_TO_EEPROM_5 As Integer = &H12C
    Public Const COIL_WRITE_TO_EEPROM_6 As Integer = &H12D
    Public Const COIL_WRITE_TO_EEPROM_7 As Integer = &H12E
    Public Const COIL_WRITE_TO_EEPROM_8 As Integer = &H12F
    Public Const COIL_WRITE_TO_EEPROM_9 As Integer = &H130
    Public Const COIL_WRITE_TO_EEPROM_10 As Integer = &H131
    Public Const COIL_WRITE_TO_EEPROM_11 As Integer = &H132
    Public Const COIL_WRITE_TO_EEPROM_12 As Integer = &H133
    Public Const COIL_WRITE_TO_EEPROM_13 As Integer = &H134
    Public Const COIL_WRITE_TO_EEPROM_14 As Integer = &H135
    Public Const COIL_WRITE_TO_EEPROM_15 As Integer = &H136
    Public Const COIL_READ_TO_EEPROM_0 As Integer = &H137
    Public Const COIL_READ_TO_EEPROM_1 As Integer = &H138
    Public Const COIL_READ_TO_EEPROM_2 As Integer = &H139
    Public Const COIL_READ_TO_EEPROM_3 As Integer = &H13A
    Public Const COIL_READ_TO_EEPROM_4 As Integer = &H13B
    Public Const COIL_READ_TO_EEPROM_5 As Integer = &H13C
    Public Const COIL_READ_TO_EEPROM_6 As Integer = &H13D
    Public Const COIL_READ_TO_EEPROM_7 As Integer = &H13E
    Public Const COIL_READ_TO_EEPROM_8 As Integer = &H13F
    Public Const COIL_READ_TO_EEPROM_9 As Integer = &H140
    Public Const COIL_READ_TO_EEPROM_10 As Integer = &H141
    Public Const COIL_READ_TO_EEPROM_11 As Integer = &H142
    Public Const COIL_READ_TO_EEPROM_12 As Integer = &H143
    Public Const COIL_READ_TO_EEPROM_13 As Integer = &H144
    Public Const COIL_READ_TO_EEPROM_14 As Integer = &H145
    Public Const COIL_READ_TO_EEPROM_15 As Integer = &H146
    Public Const COIL_WRITE_PLC_AREA As Integer = &H147
    Public Const COIL_WRITE_MANAGEMENT_AREA As Integer = &H148
    Public Const COIL_READ_MANAGEMENT_AREA As Integer = &H149
    Public Const COIL_WRITE_MAC_ADDRESS As Integer = &H14A
    Public Const COIL_READ_MAC_ADDRESS As Integer = &H14B
    Public Const COIL_SQ_STOP As Integer = &H14D
    Public Const COIL_STAT_CLEAR As Integer = &H14E
    Public Const COIL_STAT_ALL_CLEAR As Integer = &H14F
    Public Const COIL_SQ_FORCED As Integer = &H15F
    Public Const COIL_WRITE_SOCKET_TRAY_AREA As Integer = &H160
    Public Const COIL_CLEAR_SOCKET_TRAY_AREA As Integer = &H161
    ''' <summary>
    ''' Coils from &amp;H2D0 form a second group. COIL_TEACHING_STEP_COMP_ANS at &amp;H2D5 is
    ''' declared further down, but its address falls between COIL_ZERO_RESET (&amp;H2D4) and
    ''' COIL_POSITION_SELECT1 (&amp;H2D8).
    ''' </summary>
    Public Const COIL_TEACHING_ALL As Integer = &H2D0
    Public Const COIL_TEACHING_POINT As Integer = &H2D1
    Public Const COIL_POSITION_SET As Integer = &H2D2
    Public Const COIL_POSITION_WRITE As Integer = &H2D3
    Public Const COIL_ZERO_RESET As Integer = &H2D4
    ''' <summary>
    ''' Six coils, &amp;H2D8 through &amp;H2DD, are named with the weights 1 to 32.
    ''' COIL_POSITION_SELECT_MAX = &amp;H3F = 63 equals 1+2+4+8+16+32, the largest value those six
    ''' weights can form.
    ''' </summary>
    Public Const COIL_POSITION_SELECT1 As Integer = &H2D8
    Public Const COIL_POSITION_SELECT2 As Integer = &H2D9
    Public Const COIL_POSITION_SELECT4 As Integer = &H2DA
    Public Const COIL_POSITION_SELECT8 As Integer = &H2DB
    Public Const COIL_POSITION_SELECT16 As Integer = &H2DC
    Public Const COIL_POSITION_SELECT32 As Integer = &H2DD
    Public Const COIL_POSITION_SELECT_MAX As Integer = &H3F
    ''' <summary>
    ''' Seven coils, &amp;H2E0 through &amp;H2E6, use the weights 1 to 64, the same scheme as
    ''' COIL_CH_SELECT01 at &amp;H58. Together they reach 127.
    ''' </summary>
    Public Const COIL_JOB_SELECT01 As Integer = &H2E0
    Public Const COIL_JOB_SELECT02 As Integer = &H2E1
    Public Const COIL_JOB_SELECT04 As Integer = &H2E2
    Public Const COIL_JOB_SELECT08 As Integer = &H2E3
    Public Const COIL_JOB_SELECT16 As Integer = &H2E4
    Public Const COIL_JOB_SELECT32 As Integer = &H2E5
    Public Const COIL_JOB_SELECT64 As Integer = &H2E6
    Public Const COIL_TEACHING_STEP_COMP_ANS As Integer = &H2D5
    Public Const COIL_CHECK_MULTISPINDLE As Integer = &H150
    Public Const COIL_MULTISPINDLE_FINAL_START As Integer = &H151
    ''' <summary>
    ''' Nine erase coils start at &amp;H152 and end at &amp;H15A, directly below
    ''' COIL_FIELD_LEN_CHANGE at &amp;H15B.
    ''' </summary>
    Public Const COIL_ERASE_FROM_BLOCK_MAX As Integer = &H9
    Public Const COIL_ERASE_FROM_BLOCK_0 As Integer = &H152
    Public Const COIL_FIELD_LEN_CHANGE As Integer = &H15B
    ''' <summary>
    ''' COIL_U_MAX = &amp;H63 = 99 coils starting at &amp;H300, so the last one is &amp;H362.
    ''' </summary>
    Public Const COIL_U_MAX As Integer = &H63
    Public Const COIL_U01 As Integer = &H300
    ''' <summary>
    ''' TCU outputs are 6 coils at &amp;H400-&amp;H405, followed by 3 LED coils at
    ''' &amp;H406-&amp;H408. COIL_TCU_CONTROL_OUT_SUBSCRIPTION marks &amp;H40F, the last address of
    ''' that 16-coil window.
    ''' </summary>
    Public Const COIL_TCU_CONTROL_OUT_MAX As Integer = &H6
    Public Const COIL_TCU_CONTROL_OUT1 As Integer = &H400
    Public Const COIL_TCU_LED_MAX As Integer = &H3
    Public Const COIL_TCU_LED1 As Integer = &H406
    Public Const COIL_TCU_CONTROL_OUT_SUBSCRIPTION As Integer = &H40F
    ''' <summary>
    ''' 24 extended outputs at &amp;H410-&amp;H427. The named address &amp;H42F closes the 32-coil
    ''' window that begins at &amp;H410.
    ''' </summary>
    Public Const COIL_TCU_EXTENDED_OUT_MAX As Integer = &H18
    Public Const COIL_TCU_EXTENDED_OUT1 As Integer = &H410
    Public Const COIL_TCU_EXTENDED_OUT_SUBSCRIPTION As Integer = &H42F
    ''' <summary>
    ''' 48 red coils at &amp;H500-&amp;H52F and 48 green coils at &amp;H540-&amp;H56F. &amp;H57F is
    ''' the last address of the 128-coil window.
    ''' </summary>
    Public Const COIL_STRAY_MON_LED_MAX As Integer = &H30
    Public Const COIL_STRAY_MON_LED_RED1 As Integer = &H500
    Public Const COIL_STRAY_MON_LED_GREEN1 As Integer = &H540
    Public Const COIL_STRAY_MON_SUBSCRIPTION As Integer = &H57F
    ''' <summary>
    ''' Coils from &amp;H8000 up form a separate high range. The WRITE, SEND and WRITE_COMP triples
    ''' at &amp;H8020-&amp;H8022 and &amp;H8024-&amp;H8026 repeat the same three-address layout,
    ''' four addresses apart.
    ''' </summary>
    Public Const COIL_IrDA_PERMISSION_FLAG As Integer = &H8000
    Public Const COIL_INIT_ZigbeePARAM As Integer = &H8010
    Public Const COIL_WRITE_ZigbeePARAM As Integer = &H8011
    Public Const COIL_READ_ZigbeePARAM As Integer = &H8012
    Public Const COIL_ERASE_ZigbeePARAM As Integer = &H8013
    Public Const COIL_Zigbee_ENERGY_SCAN_FLAG As Integer = &H8018
    Public Const COIL_Zigbee_LQI_CHECK_FLAG As Integer = &H8019
    Public Const COIL_Zigbee_LQI_CHECK_STOP_FLAG As Integer = &H801A
    Public Const COIL_Zigbee_SYSPROG_WRITE As Integer = &H8020
    Public Const COIL_Zigbee_SYSPROG_SEND As Integer = &H8021
    Public Const COIL_Zigbee_SYSPROG_WRITE_COMP As Integer = &H8022
    Public Const COIL_SYSPROG_WRITE As Integer = &H8024
    Public Const COIL_SYSPROG_SEND As Integer = &H8025
    Public Const COIL_SYSPROG_WRITE_COMP As Integer = &H8026

    ''' <summary>
    ''' STATUS_ON and STATUS_OFF mirror COIL_ON and COIL_OFF for the discrete inputs that
    ''' ReadInputStsMulti copies into the ISts cache, one byte per input.
    ''' </summary>
    Public Const STATUS_ON As Integer = &H1
    Public Const STATUS_OFF As Integer = &H0
    ''' <summary>
    ''' Same _MAX/01 scheme as the coils: 16 inputs at 0-&amp;HF, 4 at &amp;H20-&amp;H23 and 16 at
    ''' &amp;H30-&amp;H3F.
    ''' </summary>
    Public Const STATUS_IN_MAX As Integer = &H10
    Public Const STATUS_IN01 As Integer = &H0
    Public Const STATUS_EX_IN_MAX As Integer = &H4
    Public Const STATUS_EX_IN01 As Integer = &H20
    Public Const STATUS_REMOTE_IN_MAX As Integer = &H10
    Public Const STATUS_REMOTE_IN01 As Integer = &H30
    Public Const STATUS_READY As Integer = &H50
    Public Const STATUS_BUSY As Integer = &H51
    Public Const STATUS_SYSTEM_ERROR As Integer = &H52
    Public Const STATUS_COMP As Integer = &H53
    Public Const STATUS_OK As Integer = &H54
    Public Const STATUS_NG As Integer = &H55
    Public Const STATUS_nxOK As Integer = &H56
    Public Const STATUS_nxNG As Integer = &H57
    Public Const STATUS_SEAT As Integer = &H58
    ''' <summary>
    ''' Seven status bits at &amp;H59-&amp;H5F carry the weights 1 to 64, one address above the coil
    ''' select group at &amp;H58-&amp;H5E. The job group with the same weights follows at
    ''' &amp;H60-&amp;H66.
    ''' </summary>
    Public Const STATUS_CH_ANS01 As Integer = &H59
    Public Const STATUS_CH_ANS02 As Integer = &H5A
    Public Const STATUS_CH_ANS04 As Integer = &H5B
    Public Const STATUS_CH_ANS08 As Integer = &H5C
    Public Const STATUS_CH_ANS16 As Integer = &H5D
    Public Const STATUS_CH_ANS32 As Integer = &H5E
    Public Const STATUS_CH_ANS64 As Integer = &H5F
    Public Const STATUS_JOB_ANS01 As Integer = &H60
    Public Const STATUS_JOB_ANS02 As Integer = &H61
    Public Const STATUS_JOB_ANS04 As Integer = &H62
    Public Const STATUS_JOB_ANS08 As Integer = &H63
    Public Const STATUS_JOB_ANS16 As Integer = &H64
    Public Const STATUS_JOB_ANS32 As Integer = &H65
    Public Const STATUS_JOB_ANS64 As Integer = &H66
    Public Const STATUS_SEAT_TRQ_HIGH_NG As Integer = &H67
    Public Const STATUS_TRQ_HIGH_NG As Integer = &H68
    Public Const STATUS_TRQ_LOW_NG As Integer = &H69
    Public Const STATUS_ANG_HIGH_NG As Integer = &H6A
    Public Const STATUS_ANG_LOW_NG As Integer = &H6B
    Public Const STATUS_PRE_SEAT_TIME_NG As Integer = &H6C
    Public Const STATUS_FINAL_MIN_TIME_NG As Integer = &H6D
    Public Const STATUS_FINAL_MAX_TIME_NG As Integer = &H6E
    Public Const STATUS_TOTAL_TIME_NG As Integer = &H6F
    Public Const STATUS_MONITOR_HIGH_NG As Integer = &H70
    Public Const STATUS_MONITOR_LOW_NG As Integer = &H71
    Public Const STATUS_TR1_HIGH_NG As Integer = &H72
    Public Const STATUS_TR1_LOW_NG As Integer = &H73
    Public Const STATUS_TR2_HIGH_NG As Integer = &H74
    Public Const STATUS_TR2_LOW_NG As Integer = &H75
    Public Const STATUS_BR_HIGH_NG As Integer = &H76
    Public Const STATUS_BR_LOW_NG As Integer = &H77
    Public Const STATUS_S_CUR_MON_HIGH_NG As Integer = &H78
    Public Const STATUS_S_CUR_MON_LOW_NG As Integer = &H79
    Public Const STATUS_F_CUR_MON_HIGH_NG As Integer = &H7A
    Public Const STATUS_F_CUR_MON_LOW_NG As Integer = &H7B
    Public Const STATUS_MULTISPINDLE_OK_TOTAL As Integer = &H7C
    Public Const STATUS_MULTISPINDLE_NG_TOTAL As Integer = &H7D
    Public Const STATUS_REVERSE_ON As Integer = &H7E
    Public Const STATUS_JOB_COMP As Integer = &H7F
    Public Const STATUS_STATSTICS_ERROR As Integer = &H80
    Public Const STATUS_LOCK_ON As Integer = &H81
    Public Const STATUS_BATTERY_EMPTY As Integer = &H82
    Public Const STATUS_DATA_OUT_ERROR As Integer = &H83
    Public Const STATUS_JOB_STEP_COMP As Integer = &H84
    Public Const STATUS_PEAK_TRQ_HIGH_NG As Integer = &H85
    Public Const STATUS_PEAK_TRQ_LOW_NG As Integer = &H86
    Public Const STATUS_RUNDOWN_HIGH_NG As Integer = &H87
    Public Const STATUS_RUNDOWN_LOW_NG As Integer = &H88
    Public Const STATUS_JOB_RUNNING As Integer = &H89
    Public Const STATUS_JOB_ABORT As Integer = &H8A
    Public Const STATUS_JOB_OK As Integer = &H8B
    Public Const STATUS_JOB_NG As Integer = &H8C
    Public Const STATUS_TOOL_LOCKED As Integer = &H8D
    Public Const STATUS_RECEIVE_BARCODE As Integer = &H8E
    ''' <summary>
    ''' STATUS_MULTI_SPINDLE_MAX is a count (&amp;HA = 10), not an address, even though it sits
    ''' among addresses. STATUS_MULTI_SPINDLE_OK follows at &amp;H8F.
    ''' </summary>
    Public Const STATUS_MULTI_SPINDLE_MAX As Integer = &HA
    Public Const STATUS_MULTI_SPINDLE_OK As Integer = &H8F
    Public Const STATUS_MULTI_SPINDLE_NG As Integer = &H90
    Public Const STATUS_SELF_TAP_TRQ_HIGH_NG As Integer = &HA3
    Public Const STATUS_SELF_TAP_TRQ_LOW_NG As Integer = &HA4
    Public Const STATUS_STAT_ALARM As Integer = &HA5
    Public Const STATUS_CURRENT_LIMIT_ON As Integer = &HA6
    Public Const STATUS_F_MON_TRQ_HIGH_NG As Integer = &HA7
    Public Const STATUS_F_MON_TRQ_LOW_NG As Integer = &HA8
    Public Const STATUS_VIN_STROBE_ANSWER As Integer = &HA9
    Public Const STATUS_CH_SELECT_INT As Integer = &HAA
    Public Const STATUS_CH_SELECT_EXT As Integer = &HAB
    Public Const STATUS_CH_SELECT_JOB_INT As Integer = &HAC
    Public Const STATUS_CH_SELECT_JOB_EXT As Integer = &HAD
    Public Const STATUS_CH_SELECT_ID As Integer = &HAE
    Public Const STATUS_SUBSCRIPTION1 As Integer = &HAF
    ''' <summary>
    ''' Counts 1-64 at &amp;HB0-&amp;HB6 and job step numbers 1-32 at &amp;HBC-&amp;HC1 use the same
    ''' binary-weight naming. The six step bits reach 63 and the seven count bits reach 127.
    ''' </summary>
    Public Const STATUS_COUNT1 As Integer = &HB0
    Public Const STATUS_COUNT2 As Integer = &HB1
    Public Const STATUS_COUNT4 As Integer = &HB2
    Public Const STATUS_COUNT8 As Integer = &HB3
    Public Const STATUS_COUNT16 As Integer = &HB4
    Public Const STATUS_COUNT32 As Integer = &HB5
    Public Const STATUS_COUNT64 As Integer = &HB6
    Public Const STATUS_TOOL_RESET As Integer = &HBB
    Public Const STATUS_JOB_STEP_NO1 As Integer = &HBC
    Public Const STATUS_JOB_STEP_NO2 As Integer = &HBD
    Public Const STATUS_JOB_STEP_NO4 As Integer = &HBE
    Public Const STATUS_JOB_STEP_NO8 As Integer = &HBF
    Public Const STATUS_JOB_STEP_NO16 As Integer = &HC0
    Public Const STATUS_JOB_STEP_NO32 As Integer = &HC1
    ''' <summary>
    ''' STATUS_SUBSCRIPTION2 and STATUS_TEACHING_BUSY both hold &amp;HC2, so either name reads the
    ''' same discrete input.
    ''' </summary>
    Public Const STATUS_SUBSCRIPTION2 As Integer = &HC2
    Public Const STATUS_TEACHING_BUSY As Integer = &HC2
    Public Const STATUS_TEACHING_COMP As Integer = &HC3
    Public Const STATUS_TEACHING_STEP_COMP As Integer = &HC4
    Public Const STATUS_TCU_READY As Integer = &HC5
    Public Const STATUS_POSITIONING_NG As Integer = &HC6
    Public Const STATUS_ORIGIN_SEARCH_COMP As Integer = &HC7
    Public Const STATUS_REVERSE_COMP As Integer = &HC8
    Public Const STATUS_UNDER_TARGET_TRQ As Integer = &HC9
    Public Const STATUS_RELEASE_START_TRIGGER As Integer = &HCA
    Public Const STATUS_WATCH_DOG As Integer = &HCB
    Public Const STATUS_1_SEC_CLOCK As Integer = &HCC
    Public Const STATUS_TOOL_CYCLE_ALARM As Integer = &HCD
    Public Const STATUS_REVERSE_ANGLE_NG_ As Integer = &HCE
    Public Const STATUS_CLOCK_ALARM As Integer = &HCF
    Public Const STATUS_IrDA_COMM_ERROR As Integer = &HD0
    Public Const STATUS_ZigBee_COMM_ERROR As Integer = &HD1
    Public Const STATUS_TOOL_BATTERY_EMPTY As Integer = &HD2
    Public Const STATUS_TOOL_BATTERY_ALARM As Integer = &HD3
    Public Const S_TRAY_CUT_OFF_ANSWER As Integer = &HD4
    Public Const S_TRAY_NOT_READY As Integer = &HD5
    Public Const STATUS_SUBSCRIPTION3 As Integer = &HDF
    ''' <summary>
    ''' PLC timer bits: 16 at &amp;H100-&amp;H10F, the same block length as INPUT_PLC_TIM_MAX in the
    ''' input register table.
    ''' </summary>
    Public Const STATUS_PLC_TIM_MAX As Integer = &H10
    Public Const STATUS_PLC_TIM_0 As Integer = &H100
    ''' <summary>
    ''' TCU inputs are 6 at &amp;H1A0-&amp;H1A5, 3 switches at &amp;H1A6-&amp;H1A8 and 24 extended
    ''' inputs at &amp;H1B0-&amp;H1C7. &amp;H1AF and &amp;H1CF close their 16- and 32-input windows,
    ''' matching the coil layout at &amp;H400 and &amp;H410.
    ''' </summary>
    Public Const STATUS_TCU_CONTROL_IN_MAX As Integer = &H6
    Public Const STATUS_TCU_CONTROL_IN1 As Integer = &H1A0
    Public Const STATUS_TCU_SW_MAX As Integer = &H3
    Public Const STATUS_TCU_SW1 As Integer = &H1A6
    Public Const STATUS_TCU_CONTROL_IN_SUBSCRIPTION As Integer = &H1AF
    Public Const STATUS_TCU_EXTENDED_IN_MAX As Integer = &H18
    Public Const STATUS_TCU_EXTENDED_IN1 As Integer = &H1B0
    Public Const STATUS_TCU_EXTENDED_IN_SUBSCRIPTION As Integer = &H1CF
    ''' <summary>
    ''' 48 proximity sensors at &amp;H480-&amp;H4AF; &amp;H4FF ends the window.
    ''' </summary>
    Public Const STATUS_STRAY_MON_SENSOR_MAX As Integer = &H30
    Public Const STATUS_STRAY_MON_PROXIMITY_SENSOR1 As Integer = &H480
    Public Const STATUS_STRAY_MON_SUBSCRIPTION As Integer = &H4FF

    ''' <summary>
    ''' In the input register layout, each base with a _LEN is followed by the next field at base +
    ''' length. For example, 0 + 4 = 4 for the SH version, 4 + 4 = 8 for the tightening ID, 8 + 2 =
    ''' &amp;HA and &amp;HA + 2 = &amp;HC. Two-register fields can be read as one 32-bit number with
    ''' ConvIRegToULong or ConvIRegToSLong, which combine Addr and Addr + 1.
    ''' </summary>
    Public Const INPUT_H8S_SOFT_VERSION_LEN As Integer = &H4
    Public Const INPUT_H8S_SOFT_VERSION As Integer = &H0
    Public Const INPUT_SH_SOFT_VERSION1_LEN As Integer = &H4
    Public Const INPUT_SH_SOFT_VERSION1 As Integer = &H4
    Public Const INPUT_TIGHTENING_ID_LEN As Integer = &H2
    Public Const INPUT_TIGHTENING_ID As Integer = &H8
    Public Const INPUT_TOOL_TIGHTENING_ID_LEN As Integer = &H2
    Public Const INPUT_TOOL_TIGHTENING_ID As Integer = &HA
    Public Const INPUT_RESULT_POINT As Integer = &HC
    Public Const INPUT_RESULT_FLAG As Integer = &HE
    Public Const INPUT_FASTEN_EXEC_FLAG As Integer = &HF
    Public Const INPUT_SCREW_METHOD As Integer = &H10
    Public Const INPUT_FASTENING_COUNTER As Integer = &H11
    Public Const INPUT_ALL_FASTENING_COUNTER As Integer = &H12
    Public Const INPUT_FASTENING_TORQUE_MONITOR As Integer = &H13
    Public Const INPUT_FASTENING_ANGLE_MONITOR As Integer = &H14
    ''' <summary>
    ''' Judge monitors step by two (&amp;H15, &amp;H17, &amp;H19). That leaves each one a high/low
    ''' register pair, the shape ConvIRegToULong reads.
    ''' </summary>
    Public Const INPUT_FASTENING_JUDGE_MONITOR As Integer = &H15
    Public Const INPUT_FASTENING_JUDGE2_MONITOR As Integer = &H17
    Public Const INPUT_FASTENING_JUDGE3_MONITOR As Integer = &H19
    Public Const INPUT_NOW_CHANNEL_SELECT As Integer = &H1B
    Public Const INPUT_NOW_CHANNEL As Integer = &H1C
    Public Const INPUT_NOW_JOB As Integer = &H1D
    Public Const INPUT_FASTENING_RUNDOWN_ANG As Integer = &H1E
    Public Const INPUT_FASTENING_COUNTER_RESULT As Integer = &H20
    Public Const INPUT_TRC_COUNTER As Integer = &H30
    Public Const INPUT_FASTEN_COUNTER As Integer = &H32
    Public Const INPUT_SUBSCRIPTION As Integer = &H34
    ''' <summary>
    ''' Last-result block from &amp;H100. Date and time fields take one register each. Gaps of two,
    ''' such as FINAL_ANGLE &amp;H110 to FINAL_TIME &amp;H112, or YIELD_ANGLE &amp;H117 to
    ''' SECTION_CUR_MON &amp;H119, leave room for a high/low pair.
    ''' </summary>
    Public Const INPUT_LAST_FASTEN_YEAR_MONTH As Integer = &H100
    Public Const INPUT_LAST_FASTEN_DAY_HOUR As Integer = &H101
    Public Const INPUT_LAST_FASTEN_MINUTE_SECOND As Integer = &H102
    Public Const INPUT_LAST_FASTEN_JOB As Integer = &H103
    Public Const INPUT_LAST_FASTEN_CHANNEL As Integer = &H104
    Public Const INPUT_LAST_FASTEN_STEP As Integer = &H105
    Public Const INPUT_LAST_FASTEN_COUNTER As Integer = &H106
    Public Const INPUT_LAST_FASTEN_JUDGE As Integer = &H107
    Public Const INPUT_LAST_FASTEN_START_TORQUE As Integer = &H109
    Public Const INPUT_LAST_FASTEN_MON_TORQUE As Integer = &H10A
    Public Const INPUT_LAST_FASTEN_PULSE_START_TORQUE As Integer = &H10B
    Public Const INPUT_LAST_FASTEN_SEAT_TORQUE As Integer = &H10C
    Public Const INPUT_LAST_FASTEN_ANGLE_START_TORQUE As Integer = &H10D
    Public Const INPUT_LAST_FASTEN_SNUG_TORQUE As Integer = &H10E
    Public Const INPUT_LAST_FASTEN_FINAL_TORQUE As Integer = &H10F
    Public Const INPUT_LAST_FASTEN_FINAL_ANGLE As Integer = &H110
    Public Const INPUT_LAST_FASTEN_FINAL_TIME As Integer = &H112
    Public Const INPUT_LAST_FASTEN_PEAK_TORQUE As Integer = &H113
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_TR1MAX As Integer = &H114
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_TR2MAX As Integer = &H115
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_BTRMAX As Integer = &H116
    Public Const INPUT_LAST_FASTEN_YIELD_ANGLE As Integer = &H117
    Public Const INPUT_LAST_FASTEN_SECTION_CUR_MON As Integer = &H119
    Public Const INPUT_LAST_FASTEN_FINAL_CUR_MON As Integer = &H11A
    Public Const INPUT_LAST_FASTEN_FINAL_PRE_SEAT_TIME As Integer = &H11B
    Public Const INPUT_LAST_FASTEN_TOTAL_TIME As Integer = &H11C
    Public Const INPUT_LAST_FASTEN_TARGET_TORQUE As Integer = &H11D
    Public Const INPUT_LAST_FASTEN_FINAL_TORQUE_MIN As Integer = &H11E
    Public Const INPUT_LAST_FASTEN_FINAL_TORQUE_MAX As Integer = &H11F
    Public Const INPUT_LAST_FASTEN_PEAK_TORQUE_MIN As Integer = &H120
    Public Const INPUT_LAST_FASTEN_PEAK_TORQUE_MAX As Integer = &H121
    Public Const INPUT_LAST_FASTEN_TARGET_ANGLE As Integer = &H122
    Public Const INPUT_LAST_FASTEN_FINAL_ANGLE_MIN As Integer = &H123
    Public Const INPUT_LAST_FASTEN_FINAL_ANGLE_MAX As Integer = &H124
    ''' <summary>
    ''' Thirteen registers, &amp;H125-&amp;H131, so the next field, INPUT_LAST_FASTEN_JOB_JUDGE,
    ''' lands at &amp;H132. At two bytes per register, 13 registers hold 26 bytes of text.
    ''' </summary>
    Public Const INPUT_LAST_FASTEN_ID_NUMBER_LEN As Integer = &HD
    Public Const INPUT_LAST_FASTEN_ID_NUMBER As Integer = &H125
    Public Const INPUT_LAST_FASTEN_JOB_JUDGE As Integer = &H132
    Public Const INPUT_LAST_FASTEN_SYSTEM_ERROR_NO As Integer = &H133
    Public Const INPUT_LAST_FASTEN_RUNDOWN_ANGLE As Integer = &H134
    Public Const INPUT_LAST_FASTEN_JUDGE2 As Integer = &H136
    Public Const INPUT_LAST_FASTEN_SELF_TAP_PEAK_TRQUE As Integer = &H138
    Public Const INPUT_LAST_FASTEN_COMPENSATE_TRQUE As Integer = &H139
    Public Const INPUT_LAST_FASTEN_SEAT_TRQUE_MIN As Integer = &H13A
    Public Const INPUT_LAST_FASTEN_SEAT_TRQUE_MAX As Integer = &H13B
    Public Const INPUT_LAST_FASTEN_ANGLE_START_TORQUE_MIN As Integer = &H13C
    Public Const INPUT_LAST_FASTEN_ANGLE_START_TORQUE_MAX As Integer = &H13D
    Public Const INPUT_LAST_FASTEN_F_MON_TORQUE As Integer = &H13E
    Public Const INPUT_LAST_FASTEN_JUDGE3 As Integer = &H13F
    Public Const INPUT_LAST_FASTEN_BATCH_SIZE As Integer = &H141
    Public Const INPUT_LAST_FASTEN_X_POSITION_DATA As Integer = &H14D
    Public Const INPUT_LAST_FASTEN_Y_POSITION_DATA As Integer = &H14E
    Public Const INPUT_LAST_FASTEN_Z_POSITION_DATA As Integer = &H14F
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_TR1MIN As Integer = &H150
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_TR2MIN As Integer = &H151
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_BTRMIN As Integer = &H152
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_SNUGTR As Integer = &H153
    Public Const INPUT_LAST_FASTEN_LAST_FASTEN_YIELDTR As Integer = &H154
    Public Const INPUT_LAST_FASTEN_SUBSCRIPTION As Integer = &H17F
    ''' <summary>
    ''' The version at &amp;H170, two registers long, lies inside the &amp;H100-&amp;H17F
    ''' last-result window. INPUT_LAST_FASTEN_SUBSCRIPTION marks the end of that window at
    ''' &amp;H17F.
    ''' </summary>
    Public Const INPUT_FILE_SYSTEM_VEARSION_LEN As Integer = &H2
    Public Const INPUT_FILE_SYSTEM_VEARSION As Integer = &H170
    Public Const INPUT_RATED_TORQUE As Integer = &H180
    Public Const INPUT_TRUE_TORQUE As Integer = &H181
    Public Const INPUT_INTERNAL_GEAR As Integer = &H182
    Public Const INPUT_EXTERNAL_GEAR As Integer = &H183
    Public Const INPUT_SAFETY_VALUE As Integer = &H184
    Public Const INPUT_TEMPERATURE As Integer = &H185
    Public Const INPUT_CURRENT_TORQUE As Integer = &H186
    Public Const INPUT_CURRENT_ANGLE As Integer = &H187
    Public Const INPUT_CURRENT_PEAK_TORQUE As Integer = &H189
    Public Const INPUT_DRIVER_COMMUNICATION_STATUS As Integer = &H18A
    Public Const INPUT_VOLTAGE_MONITOR As Integer = &H18B
    ''' <summary>
    ''' The serial number at &amp;H1D0 takes 14 registers and ends at &amp;H1DD. The version follows
    ''' at &amp;H1DE = &amp;H1D0 + &amp;HE.
    ''' </summary>
    Public Const INPUT_TCU_SERIAL_NUMBER_LEN As Integer = &HE
    Public Const INPUT_TCU_SERIAL_NUMBER As Integer = &H1D0
    Public Const INPUT_TCU_SOFT_VERSION_LEN As Integer = &H3
    Public Const INPUT_TCU_SOFT_VERSION As Integer = &H1DE
    Public Const INPUT_CURRENT_SYSTEM_ERROR As Integer = &H200
    Public Const INPUT_SYS_ERR_POINT As Integer = &H201
    Public Const INPUT_SYS_ERR_FLAG As Integer = &H202
    ''' <summary>
    ''' System error log: INPUT_SYS_ERR_MAX = &amp;H32 = 50 entries and INPUT_SYS_ERR_NUM = &amp;H10
    ''' = 16. The first entry's fields run &amp;H210-&amp;H21B (tool serial number at &amp;H214 plus
    ''' 8 registers), which fits inside 16. If 16 is the entry stride, entry 50 begins at &amp;H210
    ''' + 49 * 16 = &amp;H520.
    ''' </summary>
    Public Const INPUT_SYS_ERR_MAX As Integer = &H32
    Public Const INPUT_SYS_ERR_NUM As Integer = &H10
    Public Const INPUT_SYS_ERR01_YEAR_MONTH As Integer = &H210
    Public Const INPUT_SYS_ERR01_DAY_HOUR As Integer = &H211
    Public Const INPUT_SYS_ERR01_MINUTE_SECOND As Integer = &H212
    Public Const INPUT_SYS_ERR01_NUMBER As Integer = &H213
    Public Const INPUT_SYS_ERR01_TOOL_SERIAL_NO_LEN As Integer = &H8
    Public Const INPUT_SYS_ERR01_TOOL_SERIAL_NO As Integer = &H214
    ''' <summary>
    ''' INPUT_PLC_TIM_MAX is 16, yet INPUT_CALL_SPINDLE sits at &amp;H60A, ten registers after
    ''' INPUT_PLC_TIM_0_VAL. A separate base, INPUT_PLC_TIM_10_VAL, exists at &amp;H6C0.
    ''' </summary>
    Public Const INPUT_PLC_TIM_MAX As Integer = &H10
    Public Const INPUT_PLC_TIM_0_VAL As Integer = &H600
    Public Const INPUT_CALL_SPINDLE As Integer = &H60A
    Public Const INPUT_LINK_SPINDLE As Integer = &H60B
    ''' <summary>
    ''' INPUT_SPINDLE_MAX is a count (&amp;H1F = 31). The first named address is for spindle 02, at
    ''' &amp;H60C.
    ''' </summary>
    Public Const INPUT_SPINDLE_MAX As Integer = &H1F
    Public Const INPUT_SPINDLE_02_IP_ADDRESS As Integer = &H60C
    Public Const INPUT_X_POSITION_MONITOR As Integer = &H690
    Public Const INPUT_Y_POSITION_MONITOR As Integer = &H691
    Public Const INPUT_Z_POSITION_MONITOR As Integer = &H692
    Public Const INPUT_POSITION_OK_STATUS1 As Integer = &H693
    Public Const INPUT_POSITION_OK_STATUS2 As Integer = &H694
    Public Const INPUT_POSITION_OK_STATUS3 As Integer = &H695
    Public Const INPUT_POSITION_OK_STATUS4 As Integer = &H696
    Public Const INPUT_POSITION_NG_STATUS1 As Integer = &H697
    Public Const INPUT_POSITION_NG_STATUS2 As Integer = &H698
    Public Const INPUT_POSITION_NG_STATUS3 As Integer = &H699
    Public Const INPUT_POSITION_NG_STATUS4 As Integer = &H69A
    Public Const INPUT_NOW_POSITION_NO As Integer = &H69B
    Public Const INPUT_J1_NOW_DATA As Integer = &H6B0
    Public Const INPUT_J2_NOW_DATA As Integer = &H6B1
    Public Const INPUT_J3_NOW_DATA As Integer = &H6B2
    Public Const INPUT_J1_NOW_ANG_DATA As Integer = &H6B3
    Public Const INPUT_J2_NOW_ANG_DATA As Integer = &H6B4
    Public Const INPUT_J3_NOW_ANG_DATA As Integer = &H6B5
    Public Const INPUT_PLC_TIM_10_VAL As Integer = &H6C0
    ''' <summary>
    ''' Tool error log: 50 entries of &amp;H5 registers by count. Entry 1 uses &amp;H801-&amp;H804,
    ''' after the case count at &amp;H800. A 5-register stride would put entry 50 at &amp;H801 + 49
    ''' * 5 = &amp;H8F6.
    ''' </summary>
    Public Const INPUT_TOOL_SYS_ERR_NUMBER_OF_CASE As Integer = &H800
    Public Const INPUT_TOOL_SYS_ERR_MAX As Integer = &H32
    Public Const INPUT_TOOL_SYS_ERR_NUM As Integer = &H5
    Public Const INPUT_TOOL_SYS_ERR01_YEAR_MONTH As Integer = &H801
    Public Const INPUT_TOOL_SYS_ERR01_DAY_HOUR As Integer = &H802
    Public Const INPUT_TOOL_SYS_ERR01_MINUTE_SECOND As Integer = &H803
    Public Const INPUT_TOOL_SYS_ERR01_NUMBER As Integer = &H804
    Public Const INPUT_TOOL_CONTACT_STATUS As Integer = &HA59
    Public Const INPUT_TOOL_SOFTWARE_VERSION_LEN As Integer = &H4
    Public Const INPUT_TOOL_SOFTWARE_VERSION As Integer = &HA5A
    Public Const INPUT_SEQUENCE_STATUS As Integer = &HB00
    Public Const INPUT_REMOTE_IO_MOUNT As Integer = &H1200
    Public Const INPUT_REMOTE_IO_MOUNT_LEN As Integer = &H1
    Public Const INPUT_FIELDBUS_INPUT_MONITOR As Integer = &H1300
    Public Const INPUT_FIELDBUS_OUTPUT_MONITOR As Integer = &H1400
    ''' <summary>
    ''' INPUT_SOCKET_TRAY_COUNT = &amp;HC = 12 is a count. The per-tray tables at &amp;H3000,
    ''' &amp;H3040 and &amp;H3140 have 4, 16 and 16 registers per entry. Twelve entries of 4 end at
    ''' &amp;H302F, and twelve entries of 16 from &amp;H3040 end at &amp;H30FF, each below the next
    ''' table.
    ''' </summary>
    Public Const INPUT_SOCKET_TRAY_COUNT As Integer = &HC
    Public Const INPUT_SOCKET_TRAY_SOFT_VERSION_LEN As Integer = &H4
    Public Const INPUT_SOCKET_TRAY_SOFT_VERSION As Integer = &H3000
    Public Const INPUT_SOCKET_TRAY_TYPE_LEN As Integer = &H10
    Public Const INPUT_SOCKET_TRAY_TYPE As Integer = &H3040
    Public Const INPUT_SOCKET_TRAY_SERIAL_LEN As Integer = &H10
    Public Const INPUT_SOCKET_TRAY_SERIAL As Integer = &H3140
    Public Const INPUT_SOCKET_TRAY_SUBSCRIPTION As Integer = &H323F
    ''' <summary>
    ''' Wireless module fields from &amp;H8000: version in 4 registers, library version in 2 at
    ''' &amp;H8004, MAC address in 4 at &amp;H8006, 32-bit address in 2 at &amp;H800A. Each base
    ''' equals the previous base plus its length, and INPUT_WIRELESS_MODULE_LEN = &amp;H10 covers
    ''' &amp;H8000-&amp;H800F.
    ''' </summary>
    Public Const INPUT_WIRELESS_MODULE_LEN As Integer = &H10
    Public Const INPUT_WIRELESS_MODULE_SOFT_VERSION_LEN As Integer = &H4
    Public Const INPUT_WIRELESS_MODULE_SOFT_VERSION As Integer = &H8000
    Public Const INPUT_WIRELESS_MODULE_LIBRARY_VERSION_LEN As Integer = &H2
    Public Const INPUT_WIRELESS_MODULE_LIBRARY_VERSION As Integer = &H8004
    Public Const INPUT_WIRELESS_MODULE_MAC_ADDRESS_LEN As Integer = &H4
    Public Const INPUT_WIRELESS_MODULE_MAC_ADDRESS As Integer = &H8006
    Public Const INPUT_WIRELESS_MODULE_32bit_ADDRESS_LEN As Integer = &H2
    Public Const INPUT_WIRELESS_MODULE_32bit_ADDRESS As Integer = &H800A
    Public Const INPUT_WIRELESS_MODULE_CHANNEL As Integer = &H800C
    Public Const INPUT_WIRELESS_MODULE_TX_POWER As Integer = &H800D
    Public Const INPUT_WIRELESS_MODULE_USED_CHANNEL As Integer = &H800E
    Public Const INPUT_WIRELESS_STATUS As Integer = &H8010
    Public Const INPUT_TOOL_WIRELESS_STATUS As Integer = &H8020
    ''' <summary>
    ''' Per-channel link figures: INPUT_CHANNEL_count = 16 channels with four registers each,
    ''' &amp;H8030-&amp;H8033 for the first. Sixteen times four is 64 registers, filling
    ''' &amp;H8030-&amp;H806F, and INPUT_LQI_MONITOR follows at &amp;H8070.
    ''' </summary>
    Public Const INPUT_CHANNEL_count As Integer = &H10
    Public Const INPUT_CH11_LQI As Integer = &H8030
    Public Const INPUT_CH11_LQI_dBm As Integer = &H8031
    Public Const INPUT_CH11_Tx_PER As Integer = &H8032
    Public Const INPUT_CH11_Rx_PER As Integer = &H8033
    ''' <summary>
    ''' Count 16 and Offset 4 restate the same 16 entries of 4 registers used by the CH11 block
    ''' above.
    ''' </summary>
    Public Const INPUT_LQI_CHECK_RESULT_Count As Integer = &H10
    Public Const INPUT_LQI_CHECK_RESULT_Offset As Integer = &H4
    Public Const INPUT_LQI_MONITOR As Integer = &H8070
    Public Const INPUT_LQI_dBm_MONITOR As Integer = &H8071
    Public Const INPUT_LQI_CHECK_EXE_CHANNEL As Integer = &H8072
    Public Const INPUT_LQI_CHECK_PROGRESS As Integer = &H8073
    Public Const INPUT_TOOL_WIRELESS_MODULE_LEN As Integer = &H10
    ''' <summary>
    ''' Tool module versions: &amp;H8100 + 4 = &amp;H8104 for version 2, and &amp;H8104 + 4 =
    ''' &amp;H8108. After that come single registers at &amp;H8108 and &amp;H8109, and a 4-register
    ''' version at &amp;H810A.
    ''' </summary>
    Public Const INPUT_TOOL_SOFT_VERSION1_LEN As Integer = &H4
    Public Const INPUT_TOOL_SOFT_VERSION1 As Integer = &H8100
    Public Const INPUT_TOOL_SOFT_VERSION2_LEN As Integer = &H4
    Public Const INPUT_TOOL_SOFT_VERSION2 As Integer = &H8104
    Public Const INPUT_SERVO_DRIVER_SOFT_VERSION As Integer = &H8108
    Public Const INPUT_TRANS_BOARD_SOFT_VERSION As Integer = &H8109
    Public Const INPUT_TOOL_WIRELESS_MODULE_SOFT_VERSION_LEN As Integer = &H4
    Public Const INPUT_TOOL_WIRELESS_MODULE_SOFT_VERSION As Integer = &H810A

    ''' <summary>
    ''' Holding-register tool fields: ten 16-register fields at &amp;H0, &amp;H10, ... &amp;H90,
    ''' each base &amp;H10 above the previous one. ConvStrToHReg with regNum 16 fills exactly one
    ''' such field with up to 32 bytes.
    ''' </summary>
    Public Const HOLD_TOOL_SERIAL_NUMBER_LEN As Integer = &H10
    Public Const HOLD_TOOL_SERIAL_NUMBER As Integer = &H0
    Public Const HOLD_TOOL_TYPE_LEN As Integer = &H10
    Public Const HOLD_TOOL_TYPE As Integer = &H10
    Public Const HOLD_TOOL_TIGHTENING_ID_LEN As Integer = &H10
    Public Const HOLD_TOOL_TIGHTENING_ID As Integer = &H20
    Public Const HOLD_TOOL_CHECK_VALUE_LEN As Integer = &H10
    Public Const HOLD_TOOL_CHECK_VALUE As Integer = &H30
    Public Const HOLD_TOOL_INITIAL_0_LEN As Integer = &H10
    Public Const HOLD_TOOL_INITIAL_0 As Integer = &H40
    Public Const HOLD_TOOL_TRUE_TORQUE_LEN As Integer = &H10
    Public Const HOLD_TOOL_TRUE_TORQUE As Integer = &H50
    Public Const HOLD_TOOL_INTERNAL_GEAR_LEN As Integer = &H10
    Public Const HOLD_TOOL_INTERNAL_GEAR As Integer = &H60
    Public Const HOLD_TOOL_EXTERNAL_GEAR_LEN As Integer = &H10
    Public Const HOLD_TOOL_EXTERNAL_GEAR As Integer = &H70
    Public Const HOLD_TOOL_SAFETY_VALUE_LEN As Integer = &H10
    Public Const HOLD_TOOL_SAFETY_VALUE As Integer = &H80
    Public Const HOLD_TOOL_ADMIN_AREA_LEN As Integer = &H10
    Public Const HOLD_TOOL_ADMIN_AREA As Integer = &H90
    ''' <summary>
    ''' HOLD_CHECK_VALUE (&amp;HAB) is a single register outside the 16-register tool fields, which
    ''' end at &amp;H9F.
    ''' </summary>
    Public Const HOLD_CHECK_VALUE As Integer = &HAB
    ''' <summary>
    ''' Eight-register bit maps give 8 * 16 = 128 bits each. The channel map at &amp;HB0-&amp;HB7 is
    ''' followed directly by the job map at &amp;HB8-&amp;HBF.
    ''' </summary>
    Public Const HOLD_CHANNEL_BIT_MAP_LEN As Integer = &H8
    Public Const HOLD_CHANNEL_BIT_MAP As Integer = &HB0
    Public Const HOLD_JOB_BIT_MAP_LEN As Integer = &H8
    Public Const HOLD_JOB_BIT_MAP As Integer = &HB8
    Public Const HOLD_TCU_JOB_BIT_MAP_LEN As Integer = &H8
    Public Const HOLD_TCU_JOB_BIT_MAP As Integer = &HC4
    Public Const HOLD_TOOL_TYPE2_LEN As Integer = &H10
    Public Const HOLD_TOOL_TYPE2 As Integer = &HD0
    Public Const HOLD_SOFT_DIP_SW1 As Integer = &HE0
    Public Const HOLD_SOFT_DIP_SW1_LEN As Integer = &H1
    Public Const HOLD_SOFT_DIP_SW2 As Integer = &HE1
    Public Const HOLD_SOFT_DIP_SW2_LEN As Integer = &H1
    ''' <summary>
    ''' X, Y and Z offsets in consecutive registers &amp;HF0-&amp;HF2.
    ''' </summary>
    Public Const HOLD_TCU_COODINATE_OFFSET_DATA_X As Integer = &HF0
    Public Const HOLD_TCU_COODINATE_OFFSET_DATA_Y As Integer = &HF1
    Public Const HOLD_TCU_COODINATE_OFFSET_DATA_Z As Integer = &HF2
    ''' <summary>
    ''' Clock registers &amp;H100-&amp;H102 come first. Then the 13-register current ID at
    ''' &amp;H103-&amp;H10F, the 3-register MAC at &amp;H110-&amp;H112 and the 13-register VIN area
    ''' at &amp;H113-&amp;H11F, each starting where the previous one ends. Three registers give six
    ''' bytes, the length of an Ethernet MAC address.
    ''' </summary>
    Public Const HOLD_NOW_YEAR_MONTH As Integer = &H100
    Public Const HOLD_NOW_DAY_HOUR As Integer = &H101
    Public Const HOLD_NOW_MINUTE_SECOND As Integer = &H102
    Public Const HOLD_CURRENT_ID_LEN As Integer = &HD
    Public Const HOLD_CURRENT_ID As Integer = &H103
    Public Const HOLD_MAC_ADDRESS_LEN As Integer = &H3
    Public Const HOLD_MAC_ADDRESS As Integer = &H110
    Public Const HOLD_SETTING_VIN_AREA_LEN As Integer = &HD
    Public Const HOLD_SETTING_VIN_AREA As Integer = &H113
    Public Const HOLD_TOOL_TYPE4_LEN As Integer = &H10
    Public Const HOLD_TOOL_TYPE4 As Integer = &H500
    Public Const HOLD_CONTROLLER_TYPE_LEN As Integer = &H10
    Public Const HOLD_CONTROLLER_TYPE As Integer = &H510
    ''' <summary>
    ''' Six LQI check settings in consecutive high registers &amp;H8008-&amp;H800D.
    ''' </summary>
    Public Const HOLD_LQI_CHECK_CHANNEL As Integer = &H8008
    Public Const HOLD_LQI_CHECK_PAYLOAD As Integer = &H8009
    Public Const HOLD_LQI_CHECK_TICK As Integer = &H800A
    Public Const HOLD_LQI_CHECK_COUNT As Integer = &H800B
    Public Const HOLD_LQI_CHECK_RETRY As Integer = &H800C
    Public Const HOLD_LQI_CHECK_APPACK As Integer = &H800D
    '
    'EMF Parameter Area1
    '
    Public Const EMF_PARAMETER_AREA1 As Integer = &H0
    ''' <summary>
    ''' EMF1_ constants are register addresses inside file EMF_PARAMETER_AREA1 = 0.
    ''' ReadExtMemFileMulti and WriteExtMemFileMulti cache by that 0-based number but send Fno + 1,
    ''' so file 0 here travels as file 1. For PRM_00 to PRM_14 the address equals the number in the
    ''' name. PRM_14 takes two registers (&amp;HE-&amp;HF), so from PRM_15 on each address is its
    ''' number plus one.
    ''' </summary>
    Public Const EMF1_S_PRM_00_CODE_ADDRESS As Integer = &H0
    Public Const EMF1_S_PRM_01_UNIT As Integer = &H1
    Public Const EMF1_S_PRM_02_EX_GEAR_SELECT As Integer = &H2
    Public Const EMF1_S_PRM_03_EX_GEAR_RATIO As Integer = &H3
    Public Const EMF1_S_PRM_04_SYSTEM_SPAN As Integer = &H4
    Public Const EMF1_S_PRM_05_SPAN_SELECT As Integer = &H5
    Public Const EMF1_S_PRM_06_SYSTEM_ANG_SPAN As Integer = &H6
    Public Const EMF1_S_PRM_07_ANG_SPAN_SELECT As Integer = &H7
    Public Const EMF1_S_PRM_08_RVS_TRQ_LIMIT As Integer = &H8
    Public Const EMF1_S_PRM_09_PRCAL_CHECK As Integer = &H9
    Public Const EMF1_S_PRM_10_SAFETY_LEVEL As Integer = &HA
    Public Const EMF1_S_PRM_11_SAFETY_TIME As Integer = &HB
    Public Const EMF1_S_PRM_12_CH_CONT_SELECT As Integer = &HC
    Public Const EMF1_S_PRM_13_SCANER_SELECT As Integer = &HD
    Public Const EMF1_S_PRM_14_ID_POSITION As Integer = &HE
    Public Const EMF1_S_PRM_14_ID_POSITION_LEN As Integer = &H2
    ''' <summary>
    ''' PRM_53 is declared here but lives at &amp;H3F, the slot between PRM_52 (&amp;H3E) and PRM_54
    ''' (&amp;H40). EMF1_S_PRM_53_99_SUBSCRIPTION shares &amp;H3F.
    ''' </summary>
    Public Const EMF1_S_PRM_53_ID_LOCK As Integer = &H3F
    Public Const EMF1_S_PRM_15_COUNTER As Integer = &H10
    Public Const EMF1_S_PRM_16_TRC_SAMPLE As Integer = &H11
    Public Const EMF1_S_PRM_17_TRC_START_POINT As Integer = &H12
    Public Const EMF1_S_PRM_18_TRC_OVER As Integer = &H13
    Public Const EMF1_S_PRM_19_TRQ_RAMP_GAIN As Integer = &H14
    Public Const EMF1_S_PRM_20_TOOL_CYCLE_MONITOR As Integer = &H15
    Public Const EMF1_S_PRM_21_S_TG_OFF_DL As Integer = &H16
    Public Const EMF1_S_PRM_22_PLC_DATA_LENGTH As Integer = &H17
    Public Const EMF1_S_PRM_23_PLC_STOP_BIT As Integer = &H18
    Public Const EMF1_S_PRM_24_PC2_SELECT As Integer = &H19
    Public Const EMF1_S_PRM_25_PC2_BOARDRATE As Integer = &H1A
    Public Const EMF1_S_PRM_26_PC2_PARITY As Integer = &H1B
    Public Const EMF1_S_PRM_27_PC2_DATA_LENGTH As Integer = &H1C
    Public Const EMF1_S_PRM_28_PC2_STOP_BIT As Integer = &H1D
    Public Const EMF1_S_PRM_29_PC2_DATA_OUT As Integer = &H1E
    Public Const EMF1_S_PRM_30_PC1_SELECT As Integer = &H1F
    Public Const EMF1_S_PRM_31_PC1_BOARDRATE As Integer = &H20
    Public Const EMF1_S_PRM_32_PC1_PARITY As Integer = &H21
    Public Const EMF1_S_PRM_33_PC1_DATA_LENGTH As Integer = &H22
    Public Const EMF1_S_PRM_34_PC1_STOP_BIT As Integer = &H23
    ''' <summary>
    ''' IP address, subnet mask and gateway take four registers each: &amp;H24-&amp;H27,
    ''' &amp;H28-&amp;H2B and &amp;H2C-&amp;H2F. PRM_38 follows at &amp;H30.
    ''' </summary>
    Public Const EMF1_S_PRM_35_TCPIP_IP_ADDRESS As Integer = &H24
    Public Const EMF1_S_PRM_35_TCPIP_IP_ADDRESS_LEN As Integer = &H4
    Public Const EMF1_S_PRM_36_TCPIP_SUB_NET_MASK As Integer = &H28
    Public Const EMF1_S_PRM_36_TCPIP_SUB_NET_MASK_LEN As Integer = &H4
    Public Const EMF1_S_PRM_37_TCPIP_GATEWAY As Integer = &H2C
    Public Const EMF1_S_PRM_37_TCPIP_GATEWAY_LEN As Integer = &H4
    Public Const EMF1_S_PRM_38_TCPIP_ALIVE_TIME As Integer = &H30
    Public Const EMF1_S_PRM_39_FIELD_TYPE As Integer = &H31
    Public Const EMF1_S_PRM_40_FIELD_BYTE_ORDER As Integer = &H32
    Public Const EMF1_S_PRM_41_FIELD_IN_BYTE_LENGTH As Integer = &H33
    Public Const EMF1_S_PRM_42_FIELD_OUT_BYTE_LENGTH As Integer = &H34
    Public Const EMF1_S_PRM_43_STATICTICS As Integer = &H35
    Public Const EMF1_S_PRM_44_MULTISPINDLE As Integer = &H36
    Public Const EMF1_S_PRM_45_JUDGE_OUT_TIME As Integer = &H37
    Public Const EMF1_S_PRM_46_BUZZER_SELECT As Integer = &H38
    Public Const EMF1_S_PRM_47_TOOL_ROTATION_SW_SELECT As Integer = &H39
    Public Const EMF1_S_PRM_48_MLT_SYNC_TIGHTENING As Integer = &H3A
    Public Const EMF1_S_PRM_49_MLT_SYNC_LOOSENING As Integer = &H3B
    Public Const EMF1_S_PRM_50_MLT_SYNC_CONTINUE As Integer = &H3C
    Public Const EMF1_S_PRM_51_MLT_SYNC_TIME As Integer = &H3D
    Public Const EMF1_S_PRM_52_TOOL_SW_SELECT As Integer = &H3E
    Public Const EMF1_S_PRM_54_TABLE_SELECT As Integer = &H40
    Public Const EMF1_S_PRM_55_LENGTH1 As Integer = &H41
    Public Const EMF1_S_PRM_56_LENGTH2 As Integer = &H42
    Public Const EMF1_S_PRM_57_LENGTH2_OFFSET As Integer = &H43
    ''' <summary>
    ''' PRM_58 at &amp;H44 is followed by PRM_60 at &amp;H46; no constant names &amp;H45.
    ''' </summary>
    Public Const EMF1_S_PRM_58_ARM_TYPE As Integer = &H44
    Public Const EMF1_S_PRM_60_X_LEAD As Integer = &H46
    Public Const EMF1_S_PRM_61_Y_LEAD As Integer = &H47
    Public Const EMF1_S_PRM_62_Z_LEAD As Integer = &H48
    Public Const EMF1_S_PRM_63_X_PULS As Integer = &H49
    Public Const EMF1_S_PRM_64_Y_PULS As Integer = &H4A
    Public Const EMF1_S_PRM_65_Z_PULS As Integer = &H4B
    Public Const EMF1_S_PRM_66_LENGTH_X As Integer = &H4C
    Public Const EMF1_S_PRM_67_LENGTH_Y As Integer = &H4D
    Public Const EMF1_S_PRM_68_TOOL_CW_LED As Integer = &H4E
    Public Const EMF1_S_PRM_69_TOOL_CCW_LED As Integer = &H4F
    Public Const EMF1_S_PRM_70_SYS_ERROR_LED As Integer = &H50
    Public Const EMF1_S_PRM_71_RESET_LED As Integer = &H51
    Public Const EMF1_S_PRM_72_OK_LED As Integer = &H52
    Public Const EMF1_S_PRM_73_HIGH_NG_LED As Integer = &H53
    Public Const EMF1_S_PRM_74_LOW_NG_LED As Integer = &H54
    Public Const EMF1_S_PRM_75_JOB_OK_LED As Integer = &H55
    Public Const EMF1_S_PRM_76_JOB_NG_LED As Integer = &H56
    Public Const EMF1_S_PRM_77_NX_OK_LED As Integer = &H57
    Public Const EMF1_S_PRM_78_NX_NG_LED As Integer = &H58
    Public Const EMF1_S_PRM_79_LOCK_LED As Integer = &H59
    Public Const EMF1_S_PRM_80_TOOL_LOCK_LED As Integer = &H5A
    Public Const EMF1_S_PRM_81_CH_INVALID_LED As Integer = &H5B
    Public Const EMF1_S_PRM_82_JOB_INVALID_LED As Integer = &H5C
    Public Const EMF1_S_PRM_83_ID_INVALID_LED As Integer = &H5D
    Public Const EMF1_S_PRM_84_TIGHTEN_INVALID_LED As Integer = &H5E
    Public Const EMF1_S_PRM_85_REV_INVALID_LED As Integer = &H5F
    Public Const EMF1_S_PRM_86_POS_INVALID_LED As Integer = &H60
    ''' <summary>
    ''' These three names share addresses with parameters above: &amp;H3F with PRM_53, &amp;H40 with
    ''' PRM_54, and &amp;H72 with EMF1_S_PRM_BATTERY_ALARM_LEVEL.
    ''' </summary>
    Public Const EMF1_S_PRM_53_99_SUBSCRIPTION As Integer = &H3F
    Public Const EMF1_S_PRM_54_99_SUBSCRIPTION As Integer = &H40
    Public Const EMF1_S_PRM_87_99_SUBSCRIPTION As Integer = &H72
    ''' <summary>
    ''' Fieldbus settings start at &amp;H80, in small groups at &amp;H80, &amp;H84, &amp;H88 and
    ''' &amp;H8C. Each group is closed by a SUBSCRIPTION address before the next begins.
    ''' </summary>
    Public Const EMF1_S_PRM_DVICENET_MACID As Integer = &H80
    Public Const EMF1_S_PRM_DVICENET_BAUDRATE As Integer = &H81
    Public Const EMF1_S_PRM_DVICENET_SUBSCRIPTION As Integer = &H82
    Public Const EMF1_S_PRM_PROFIBUS_NODE_ADDRESS As Integer = &H84
    Public Const EMF1_S_PRM_PROFIBUS_SUBSCRIPTION As Integer = &H85
    Public Const EMF1_S_PRM_CCLINK_STATION_NUMBER As Integer = &H88
    Public Const EMF1_S_PRM_CCLINK_BAUD_RATE As Integer = &H89
    Public Const EMF1_S_PRM_CCLINK_SUBSCRIPTION As Integer = &H8A
    Public Const EMF1_S_PRM_ETHERNETIP_IP_ADDRESS As Integer = &H8C
    Public Const EMF1_S_PRM_ETHERNETIP_SUBSCRIPTION As Integer = &H8F
    ''' <summary>
    ''' Network, PFCS and wireless groups occupy &amp;HA0-&amp;HAF, &amp;HB0-&amp;HBF,
    ''' &amp;HD0-&amp;HD2 and &amp;HE0-&amp;HE3. The cordless settings declared between them sit
    ''' lower, at &amp;H70-&amp;H7F.
    ''' </summary>
    Public Const EMF1_S_PRM_TOOLS_NET_SELECT As Integer = &HA0
    Public Const EMF1_S_PRM_TOOLS_NET_IP_ADDRESS1 As Integer = &HA1
    Public Const EMF1_S_PRM_TOOLS_NET_IP_ADDRESS2 As Integer = &HA2
    Public Const EMF1_S_PRM_TOOLS_NET_IP_ADDRESS3 As Integer = &HA3
    Public Const EMF1_S_PRM_TOOLS_NET_IP_ADDRESS4 As Integer = &HA4
    Public Const EMF1_S_PRM_PIM_PORT_NUMBER As Integer = &HA5
    Public Const EMF1_S_PRM_TOOLS_NET_EH2_PORT_NUMBER As Integer = &HA6
    Public Const EMF1_S_PRM_SYSTEM_TYPE As Integer = &HA7
    Public Const EMF1_S_PRM_SYSTEM_NUMBER As Integer = &HA8
    Public Const EMF1_S_PRM_STATION_NUMBER As Integer = &HA9
    Public Const EMF1_S_PRM_PIM_TIMEOUT As Integer = &HAA
    Public Const EMF1_S_PRM_PIM_ACK_WAIT_TIMEOUT As Integer = &HAB
    Public Const EMF1_S_PRM_PIM_RETRY_TIMEOUT As Integer = &HAC
    Public Const EMF1_S_PRM_TOOLS_NET_KEEP_ALIVE As Integer = &HAD
    Public Const EMF1_S_PRM_TOOLS_NET_SUBSCRIPTION As Integer = &HAF
    Public Const EMF1_S_PRM_PFCS_SELECT As Integer = &HB0
    Public Const EMF1_S_PRM_EH2_PORT_NUMBER As Integer = &HB1
    Public Const EMF1_S_PRM_MACHINE_ID_SELECT As Integer = &HB2
    Public Const EMF1_S_PRM_DESTINATION_IP_ADDRESS1 As Integer = &HB3
    Public Const EMF1_S_PRM_DESTINATION_IP_ADDRESS2 As Integer = &HB4
    Public Const EMF1_S_PRM_DESTINATION_IP_ADDRESS3 As Integer = &HB5
    Public Const EMF1_S_PRM_DESTINATION_IP_ADDRESS4 As Integer = &HB6
    Public Const EMF1_S_PRM_DESTINATION_PORT_NUMBER As Integer = &HB7
    Public Const EMF1_S_PRM_TIMEOUT_WAITING_FOR_ACK As Integer = &HB8
    Public Const EMF1_S_PRM_TIMEOUT_RECEIVED_ACK_FROM_PFCS As Integer = &HB9
    Public Const EMF1_S_PRM_TIMEOUT_TIME_TO_CONNECT As Integer = &HBA
    Public Const EMF1_S_PRM_RETRY_RECEIVED_NAK As Integer = &HBB
    Public Const EMF1_S_PRM_RETRY_TIME_OUT As Integer = &HBC
    Public Const EMF1_S_PRM_AVI_BARCODE_SELECT As Integer = &HBD
    Public Const EMF1_S_PRM_DEVICE_SELECT As Integer = &HBE
    Public Const EMF1_S_PRM_PFCS_SUBSCRIPTION1 As Integer = &HBF
    Public Const EMF1_S_PRM_PFCS_MACHIN_ID As Integer = &HD0
    Public Const EMF1_S_PRM_PFCS_MACHIN_ID_LEN As Integer = &H2
    Public Const EMF1_S_PRM_PFCS_SUBSCRIPTION2 As Integer = &HD2
    Public Const EMF1_S_PRM_DISPLAY_OFF_TIME As Integer = &H70
    Public Const EMF1_S_PRM_POWER_OFF_TIME As Integer = &H71
    Public Const EMF1_S_PRM_BATTERY_ALARM_LEVEL As Integer = &H72
    Public Const EMF1_S_PRM_BATTERY_ERROR_LEVEL As Integer = &H73
    Public Const EMF1_S_PRM_TOOL_LIGHT As Integer = &H74
    Public Const EMF1_S_PRM_CORDLESS_SUBSCRIPTION1 As Integer = &H75
    Public Const EMF1_S_PRM_WIRELESS_NOT_CONNECT_LED As Integer = &H78
    Public Const EMF1_S_PRM_BATTERY_EMPTY_LED As Integer = &H79
    Public Const EMF1_S_PRM_SENDING_RESULT_DATA_LED As Integer = &H7A
    Public Const EMF1_S_PRM_BATTERY_ALARM_LED As Integer = &H7B
    Public Const EMF1_S_PRM_UPDATING_PARAM_LED As Integer = &H7C
    Public Const EMF1_S_PRM_CORDLESS_SUBSCRIPTION2 As Integer = &H7F
    Public Const EMF1_S_PRM_WIRELESS_CHANNEL_COUNT As Integer = &HF
    Public Const EMF1_S_PRM_WIRELESS_CHANNEL As Integer = &HE0
    Public Const EMF1_S_PRM_WIRELESS_TX_POWER As Integer = &HE1
    Public Const EMF1_S_PRM_WIRELESS_COMM_ERROR_SELECT As Integer = &HE2
    Public Const EMF1_S_PRM_CORDLESS_SUBSCRIPTION3 As Integer = &HE3
    ''' <summary>
    ''' EMF1_CH_MAX and EMF1_CH_NUM are both &amp;H64 = 100. The channel-1 block runs from &amp;H100
    ''' to &amp;H163, and EMF1_CH01_END_POINT1 = &amp;H164 is &amp;H100 + 100, so one channel block
    ''' is exactly EMF1_CH_NUM registers long. Using that as the stride, channel n begins at
    ''' &amp;H100 + (n - 1) * 100, and channel 100 begins at 256 + 9900 = 10156 = &amp;H27AC.
    ''' </summary>
    Public Const EMF1_CH_MAX As Integer = &H64
    Public Const EMF1_CH_NUM As Integer = &H64
    ''' <summary>
    ''' Channel parameter 00 sits at &amp;H100 and parameter k at &amp;H100 + k, up to parameter 99
    ''' at &amp;H163.
    ''' </summary>
    Public Const EMF1_CH01_00_CHANNEL_SPAN As Integer = &H100
    Public Const EMF1_CH01_01_CHANNEL_ANG_SPAN As Integer = &H101
    Public Const EMF1_CH01_02_FASTENING_METHOD As Integer = &H102
    Public Const EMF1_CH01_03_START_TRQ As Integer = &H103
    Public Const EMF1_CH01_04_PULSE_START_TRQ As Integer = &H104
    Public Const EMF1_CH01_05_SEAT_TRQ As Integer = &H105
    Public Const EMF1_CH01_06_SEAT_TRQ_MAX As Integer = &H106
    Public Const EMF1_CH01_07_ANGLE_START_TRQ As Integer = &H107
    Public Const EMF1_CH01_08_SNUG_TRQ As Integer = &H108
    Public Const EMF1_CH01_09_FINAL_TRQ_MIN As Integer = &H109
    Public Const EMF1_CH01_10_TARGET_TRQ As Integer = &H10A
    Public Const EMF1_CH01_11_FINAL_TRQ_MAX As Integer = &H10B
    Public Const EMF1_CH01_12_PEAK_TRQ_MIN As Integer = &H10C
    Public Const EMF1_CH01_13_PEAK_TRQ_MAX As Integer = &H10D
    Public Const EMF1_CH01_14_FINAL_ANGLE_MIN As Integer = &H10E
    Public Const EMF1_CH01_15_TARGET_ANGLE As Integer = &H10F
    Public Const EMF1_CH01_16_FINAL_ANGLE_MAX As Integer = &H110
    Public Const EMF1_CH01_17_STEP_CONTROL As Integer = &H111
    Public Const EMF1_CH01_18_TRQ_RAMP As Integer = &H112
    Public Const EMF1_CH01_19_TR_SELECT As Integer = &H113
    Public Const EMF1_CH01_20_TR1_FILTER_ANGLE As Integer = &H114
    Public Const EMF1_CH01_21_TR2_FILTER_ANGLE As Integer = &H115
    Public Const EMF1_CH01_22_TR2_MONITOR_ANGLE As Integer = &H116
    Public Const EMF1_CH01_23_TR1_MIN As Integer = &H117
    Public Const EMF1_CH01_24_TR1_MAX As Integer = &H118
    Public Const EMF1_CH01_25_TR2_MIN As Integer = &H119
    Public Const EMF1_CH01_26_TR2_MAX As Integer = &H11A
    Public Const EMF1_CH01_27_BR_SELECT As Integer = &H11B
    Public Const EMF1_CH01_28_BR_FILTER_ANGLE As Integer = &H11C
    Public Const EMF1_CH01_29_BR_MONITOR_ANGLE As Integer = &H11D
    Public Const EMF1_CH01_30_BR_MIN As Integer = &H11E
    Public Const EMF1_CH01_31_BR_MAX As Integer = &H11F
    Public Const EMF1_CH01_32_SOCKET_IN_TIME As Integer = &H120
    Public Const EMF1_CH01_33_PRE_SEAT_TRQ_TIME As Integer = &H121
    Public Const EMF1_CH01_34_FINAL_TIME_MIN As Integer = &H122
    Public Const EMF1_CH01_35_FINAL_TIME_MAX As Integer = &H123
    Public Const EMF1_CH01_36_TOTAL_TIME As Integer = &H124
    Public Const EMF1_CH01_37_PAUSE_TIME As Integer = &H125
    Public Const EMF1_CH01_38_SOCKE_IN_SPEED As Integer = &H126
    Public Const EMF1_CH01_39_FIRST_SPEED As Integer = &H127
    Public Const EMF1_CH01_40_FINAL_SPEED As Integer = &H128
    Public Const EMF1_CH01_41_HIGH_SPEED_SELECT As Integer = &H129
    Public Const EMF1_CH01_42_HIGH_SPEED As Integer = &H12A
    Public Const EMF1_CH01_43_HIGH_SPEED_REV As Integer = &H12B
    Public Const EMF1_CH01_44_LOW_SPEED_SELECT As Integer = &H12C
    Public Const EMF1_CH01_45_LOW_SPEED As Integer = &H12D
    Public Const EMF1_CH01_46_LOW_SPEED_CHANGE_TRQ As Integer = &H12E
    Public Const EMF1_CH01_47_DRIVE_MODE_SELECT As Integer = &H12F
    Public Const EMF1_CH01_48_STOP_TIME As Integer = &H130
    Public Const EMF1_CH01_49_RUN_TIME As Integer = &H131
    Public Const EMF1_CH01_50_PULSE_LEVEL As Integer = &H132
    Public Const EMF1_CH01_51_PULSE_COUNT As Integer = &H133
    Public Const EMF1_CH01_52_DRIVE_CONTROL_SELECT As Integer = &H134
    Public Const EMF1_CH01_53_FIRST_SLOPE As Integer = &H135
    Public Const EMF1_CH01_54_DRIVE_SLOPE As Integer = &H136
    Public Const EMF1_CH01_55_D_END_TRQ As Integer = &H137
    Public Const EMF1_CH01_56_D_END_TIME As Integer = &H138
    Public Const EMF1_CH01_57_MICRO_PULSE_SELECT As Integer = &H139
    Public Const EMF1_CH01_58_MICRO_PULSE_LEVEL As Integer = &H13A
    Public Const EMF1_CH01_59_MICRO_PULSE_CHG_TRQ As Integer = &H13B
    Public Const EMF1_CH01_60_MICRO_PULSE_SLOPE As Integer = &H13C
    Public Const EMF1_CH01_61_RVS_PULSE_SELECT As Integer = &H13D
    Public Const EMF1_CH01_62_RVS_PULSE_OFF_TIME As Integer = &H13E
    Public Const EMF1_CH01_63_RVS_PULSE_ON_TIME As Integer = &H13F
    Public Const EMF1_CH01_64_RVS_PULSE_LEVEL As Integer = &H140
    Public Const EMF1_CH01_65_CURRENT_LIMIT As Integer = &H141
    Public Const EMF1_CH01_66_S_MON_SELECT As Integer = &H142
    Public Const EMF1_CH01_67_S_MON_START_REV As Integer = &H143
    Public Const EMF1_CH01_68_S_MON_MONITOR_REV As Integer = &H144
    Public Const EMF1_CH01_69_MONITOR_TRQ_MIN As Integer = &H145
    Public Const EMF1_CH01_70_MONITOR_TRQ_MAX As Integer = &H146
    Public Const EMF1_CH01_71_S_CUR_MON_SELECT As Integer = &H147
    Public Const EMF1_CH01_72_S_CUR_MON_START_REV As Integer = &H148
    Public Const EMF1_CH01_73_S_CUR_MON_REV As Integer = &H149
    Public Const EMF1_CH01_74_S_CUR_MON_MIN As Integer = &H14A
    Public Const EMF1_CH01_75_S_CUR_MON_MAX As Integer = &H14B
    Public Const EMF1_CH01_76_F_CUR_MON_SELECT As Integer = &H14C
    Public Const EMF1_CH01_77_F_CUR_MON_MIN As Integer = &H14D
    Public Const EMF1_CH01_78_F_CUR_MON_MAX As Integer = &H14E
    Public Const EMF1_CH01_79_COUNTER_TYPE As Integer = &H14F
    Public Const EMF1_CH01_80_COUNTER_NUMBER As Integer = &H150
    Public Const EMF1_CH01_81_COUNTER_METHOD_A As Integer = &H151
    Public Const EMF1_CH01_82_DIRECTION As Integer = &H152
    Public Const EMF1_CH01_83_TREND_MONITOR As Integer = &H153
    Public Const EMF1_CH01_84_SAMPLE_SIZE As Integer = &H154
    Public Const EMF1_CH01_85_X_TRQ_MIN As Integer = &H155
    Public Const EMF1_CH01_86_X_TRQ_MAX As Integer = &H156
    Public Const EMF1_CH01_87_X_ANG_MIN As Integer = &H157
    Public Const EMF1_CH01_88_X_ANG_MAX As Integer = &H158
    Public Const EMF1_CH01_89_R_TRQ_MIN As Integer = &H159
    Public Const EMF1_CH01_90_R_TRQ_MAX As Integer = &H15A
    Public Const EMF1_CH01_91_R_ANG_MIN As Integer = &H15B
    Public Const EMF1_CH01_92_R_ANG_MAX As Integer = &H15C
    Public Const EMF1_CH01_93_DATA_OUT As Integer = &H15D
    Public Const EMF1_CH01_94_RUNDOWN_ANGLE As Integer = &H15E
    Public Const EMF1_CH01_95_RUNDOWN_ANGLE_MIN As Integer = &H15F
    Public Const EMF1_CH01_96_RUNDOWN_ANGLE_MAX As Integer = &H160
    Public Const EMF1_CH01_97_COUNT_METHOD_B As Integer = &H161
    Public Const EMF1_CH01_98_TOOL_LOCK As Integer = &H162
    Public Const EMF1_CH01_99_SEAT_SPEED_CONTROLL_POINT As Integer = &H163
    Public Const EMF1_CH01_END_POINT1 As Integer = &H164
    ''' <summary>
    ''' The second channel block begins at &amp;H27AC, the first address after 100 channels of 100
    ''' registers. Parameters 100 to 138 fill &amp;H27AC-&amp;H27D2 (39 registers), and
    ''' EMF1_CH01_END_POINT2 = &amp;H27D3. EMF1_CH_NUM2 = &amp;H32 = 50 leaves spare room, and 100
    ''' channels of 50 end at &amp;H27AC + 5000 - 1 = &amp;H3B33, below the job block at &amp;H4000.
    ''' </summary>
    Public Const EMF1_CH_NUM2 As Integer = &H32
    Public Const EMF1_CH01_100_SEAT_TRQ_MIN As Integer = &H27AC
    Public Const EMF1_CH01_101_ANG_START_TRQ_MIN As Integer = &H27AD
    Public Const EMF1_CH01_102_ANG_START_TRQ_MAX As Integer = &H27AE
    Public Const EMF1_CH01_103_IDLE_TIME As Integer = &H27AF
    Public Const EMF1_CH01_104_SELF_TAP_SELECT As Integer = &H27B0
    Public Const EMF1_CH01_105_SELF_TAP_INTERVAL As Integer = &H27B1
    Public Const EMF1_CH01_106_SELF_TAP_NUM As Integer = &H27B2
    Public Const EMF1_CH01_107_SELF_TAP_MIN As Integer = &H27B3
    Public Const EMF1_CH01_108_SELF_TAP_MAX As Integer = &H27B4
    Public Const EMF1_CH01_109_COMPENSATE_SELECT As Integer = &H27B5
    Public Const EMF1_CH01_110_COMPENSATE_POINT As Integer = &H27B6
    Public Const EMF1_CH01_111_R_ANG_PULSE_START_TORQUE As Integer = &H27B7
    Public Const EMF1_CH01_112_R_ANG_ANGLE_START_TORQUE As Integer = &H27B8
    Public Const EMF1_CH01_113_R_ANG_FINAL_MIN_TRQUE As Integer = &H27B9
    Public Const EMF1_CH01_114_R_ANG_FINAL_MAX_TORQUE As Integer = &H27BA
    Public Const EMF1_CH01_115_R_ANG_PEAK_MIN_TORQUE As Integer = &H27BB
    Public Const EMF1_CH01_116_R_ANG_PEAK_MAX_TORQUE As Integer = &H27BC
    Public Const EMF1_CH01_117_R_ANG_FINAL_MIN_ANGLE As Integer = &H27BD
    Public Const EMF1_CH01_118_R_ANG_TARGET_ANGLE As Integer = &H27BE
    Public Const EMF1_CH01_119_R_ANG_FINAL_MAX_ANGLE As Integer = &H27BF
    Public Const EMF1_CH01_120_R_ANG_SPEED As Integer = &H27C0
    Public Const EMF1_CH01_121_R_ANG_SLOPE As Integer = &H27C1
    Public Const EMF1_CH01_122_F_MON_SEL As Integer = &H27C2
    Public Const EMF1_CH01_123_F_MON_START_MIN_TORQUE As Integer = &H27C3
    Public Const EMF1_CH01_124_F_MON_START_MAX_TORQUE As Integer = &H27C4
    Public Const EMF1_CH01_125_F_MON_END_MIN_TORQUE As Integer = &H27C5
    Public Const EMF1_CH01_126_F_MON_END_MAX_TORQUE As Integer = &H27C6
    Public Const EMF1_CH01_127_F_MON_START_ANGLE As Integer = &H27C7
    Public Const EMF1_CH01_128_F_MON_END_ANGLED As Integer = &H27C8
    Public Const EMF1_CH01_129_STAT_SELECT As Integer = &H27C9
    Public Const EMF1_CH01_130_STAT_SUBGROUP_SIZE As Integer = &H27CA
    Public Const EMF1_CH01_131_SEAT_SPEED_CONTROL_SLOPE As Integer = &H27CB
    Public Const EMF1_CH01_132_END_PULSE_LEVEL As Integer = &H27CC
    Public Const EMF1_CH01_133_UNDER_TARGET_TORQUE As Integer = &H27CD
    Public Const EMF1_CH01_134_RELEASE_START_TRIGGER As Integer = &H27CE
    Public Const EMF1_CH01_135_TARGET_TR1 As Integer = &H27CF
    Public Const EMF1_CH01_136_TARGET_TR2 As Integer = &H27D0
    Public Const EMF1_CH01_137_TR_FILTER_ANGLE As Integer = &H27D1
    Public Const EMF1_CH01_138_DATA_LOGGER_PROHIBIT_DATA_OUT As Integer = &H27D2
    Public Const EMF1_CH01_END_POINT2 As Integer = &H27D3
    ''' <summary>
    ''' EMF1_JOB_MAX = &amp;H63 = 99 jobs, with EMF1_JOB_NUM = &amp;H30 = 48 registers per job by
    ''' count. Job 1 starts at &amp;H4000. With a 48-register stride, job 99 starts at &amp;H4000 +
    ''' 98 * 48 = &amp;H5260, and the block ends at &amp;H528F, below the channel names at
    ''' &amp;H6000.
    ''' </summary>
    Public Const EMF1_JOB_MAX As Integer = &H63
    Public Const EMF1_JOB_NUM As Integer = &H30
    Public Const EMF1_JOB01_START_WAIT_TIME As Integer = &H4000
    Public Const EMF1_JOB01_JOB_END_TIME As Integer = &H4001
    Public Const EMF1_JOB01_COUNT_METHOD As Integer = &H4002
    Public Const EMF1_JOB01_LINE_CONTROL_SELECT As Integer = &H4003
    Public Const EMF1_JOB01_REPEAT_JOB As Integer = &H4004
    Public Const EMF1_JOB01_TOOL_LOOSING As Integer = &H4005
    ''' <summary>
    ''' Thirty step entries start at &amp;H4006, so &amp;H4006 + 30 = &amp;H4024 is the first
    ''' address after them, EMF1_JOB01_STEP_CONTINUE.
    ''' </summary>
    Public Const EMF1_JOB01_STEP01_30_MAX As Integer = &H1E
    Public Const EMF1_JOB01_STEP01_30_CH_BATCH_SIZE As Integer = &H4006
    Public Const EMF1_JOB01_STEP_CONTINUE As Integer = &H4024
    Public Const EMF1_JOB01_TOOL_LOCKED As Integer = &H4025
    Public Const EMF1_JOB01_SUBSCRIPTION As Integer = &H4026
    ''' <summary>
    ''' 99 names of 13 registers each: 99 * 13 = 1287 = &amp;H507. Channel names fill
    ''' &amp;H6000-&amp;H6506 and job names fill &amp;H7000-&amp;H7506. Written with ConvStrToExMF,
    ''' each 13-register name holds 26 bytes.
    ''' </summary>
    Public Const EMF1_CH_CHANNEL_NAME_MAX As Integer = &H63
    Public Const EMF1_CH_CHANNEL_NAME_LEN As Integer = &HD
    Public Const EMF1_CH_CHANNEL_NAME As Integer = &H6000
    Public Const EMF1_JOB_JOB_NAME_MAX As Integer = &H63
    Public Const EMF1_JOB_JOB_NAME_LEN As Integer = &HD
    Public Const EMF1_JOB_JOB_NAME As Integer = &H7000
    ''' <summary>
    ''' Multi-channel records: 99 of them, EMF1_MCH01_MULTI_CHANNEL_NUM = &amp;H32 = 50 registers
    ''' each by count, the first at &amp;H7800. The eight stage entries (&amp;H7801-&amp;H7808) and
    ''' eight curve stages (&amp;H7817-&amp;H781E) end where their _MAX values imply: &amp;H7801 + 8
    ''' = &amp;H7809 and &amp;H7817 + 8 = &amp;H781F.
    ''' </summary>
    Public Const EMF1_MCH01_MULTI_CHANNEL_MAX As Integer = &H63
    Public Const EMF1_MCH01_MULTI_CHANNEL_NUM As Integer = &H32
    Public Const EMF1_MCH01_MULTI_CHANNEL As Integer = &H7800
    Public Const EMF1_MCH01_STAGE_LIST_MAX As Integer = &H8
    Public Const EMF1_MCH01_STAGE_LIST1 As Integer = &H7801
    Public Const EMF1_MCH01_BAT_COUNT As Integer = &H7809
    Public Const EMF1_MCH01_BAT_SIZE As Integer = &H780A
    Public Const EMF1_MCH01_TOOL_LOCK As Integer = &H780B
    Public Const EMF1_MCH01_STOP_BETWEEN_STAGES As Integer = &H780C
    Public Const EMF1_MCH01_RESULT_TORQUE As Integer = &H780D
    Public Const EMF1_MCH01_RESULT_ANGLE As Integer = &H780E
    Public Const EMF1_MCH01_RESULT_RUNDOWN As Integer = &H780F
    Public Const EMF1_MCH01_RESULT_SELF_TAP As Integer = &H7810
    Public Const EMF1_MCH01_RESULT_S_MON As Integer = &H7811
    Public Const EMF1_MCH01_RESULT_F_MON As Integer = &H7812
    Public Const EMF1_MCH01_RESULT_S_CUR_MON As Integer = &H7813
    Public Const EMF1_MCH01_RESULT_F_CUR_MON As Integer = &H7814
    Public Const EMF1_MCH01_RESULT_STAT As Integer = &H7815
    Public Const EMF1_MCH01_RESULT_SUBSCRIPTION_1 As Integer = &H7816
    Public Const EMF1_MCH01_TRQ_CURVE_STAGE_MAX As Integer = &H8
    Public Const EMF1_MCH01_TRQ_CURVE_STAGE1 As Integer = &H7817
    Public Const EMF1_MCH01_DATA_OUT As Integer = &H781F
    Public Const EMF1_MCH01_COUNTER_TYPE As Integer = &H7820
    Public Const EMF1_MCH01_LOGGER_PROHIBIT_DATA_OUT As Integer = &H7821
    Public Const EMF1_MCH01_SUBSCRIPTION As Integer = &H7822
    ''' <summary>
    ''' Another parameter set starts at &amp;HA000. Up to LM98, and again for LM150 (&amp;HA096) and
    ''' LM200 (&amp;HA0C8), the address is &amp;HA000 plus the number in the name. Parameters 00-98
    ''' repeat the channel-1 names found at &amp;H100-&amp;H162.
    ''' </summary>
    Public Const EMF1_LM00_CHANNEL_SPAN As Integer = &HA000
    Public Const EMF1_LM01_CHANNEL_ANG_SPAN As Integer = &HA001
    Public Const EMF1_LM02_FASTENING_METHOD As Integer = &HA002
    Public Const EMF1_LM03_START_TRQ As Integer = &HA003
    Public Const EMF1_LM04_PULSE_START_TRQ As Integer = &HA004
    Public Const EMF1_LM05_SEAT_TRQ As Integer = &HA005
    Public Const EMF1_LM06_SEAT_TRQ_MAX As Integer = &HA006
    Public Const EMF1_LM07_ANGLE_START_TRQ As Integer = &HA007
    Public Const EMF1_LM08_SNUG_TRQ As Integer = &HA008
    Public Const EMF1_LM09_FINAL_TRQ_MIN As Integer = &HA009
    Public Const EMF1_LM10_TARGET_TRQ As Integer = &HA00A
    Public Const EMF1_LM11_FINAL_TRQ_MAX As Integer = &HA00B
    Public Const EMF1_LM12_PEAK_TRQ_MIN As Integer = &HA00C
    Public Const EMF1_LM13_PEAK_TRQ_MAX As Integer = &HA00D
    Public Const EMF1_LM14_FINAL_ANGLE_MIN As Integer = &HA00E
    Public Const EMF1_LM15_TARGET_ANGLE As Integer = &HA00F
    Public Const EMF1_LM16_FINAL_ANGLE_MAX As Integer = &HA010
    Public Const EMF1_LM17_TARGET_T_R As Integer = &HA011
    Public Const EMF1_LM18_TR_FILTER_ANGLE As Integer = &HA012
    Public Const EMF1_LM19_TR_SELECT As Integer = &HA013
    Public Const EMF1_LM20_TR1_FILTER_ANGLE As Integer = &HA014
    Public Const EMF1_LM21_TR2_FILTER_ANGLE As Integer = &HA015
    Public Const EMF1_LM22_TR2_MONITOR_ANGLE As Integer = &HA016
    Public Const EMF1_LM23_TR1_MIN As Integer = &HA017
    Public Const EMF1_LM24_TR1_MAX As Integer = &HA018
    Public Const EMF1_LM25_TR2_MIN As Integer = &HA019
    Public Const EMF1_LM26_TR2_MAX As Integer = &HA01A
    Public Const EMF1_LM27_BR_SELECT As Integer = &HA01B
    Public Const EMF1_LM28_BR_FILTER_ANGLE As Integer = &HA01C
    Public Const EMF1_LM29_BR_MONITOR_ANGLE As Integer = &HA01D
    Public Const EMF1_LM30_BR_MIN As Integer = &HA01E
    Public Const EMF1_LM31_BR_MAX As Integer = &HA01F
    Public Const EMF1_LM32_SOCKET_IN_TIME As Integer = &HA020
    Public Const EMF1_LM33_PRE_SEAT_TRQ_TIME As Integer = &HA021
    Public Const EMF1_LM34_FINAL_TIME_MIN As Integer = &HA022
    Public Const EMF1_LM35_FINAL_TIME_MAX As Integer = &HA023
    Public Const EMF1_LM36_TOTAL_TIME As Integer = &HA024
    Public Const EMF1_LM37_PAUSE_TIME As Integer = &HA025
    Public Const EMF1_LM38_SOCKE_IN_SPEED As Integer = &HA026
    Public Const EMF1_LM39_FIRST_SPEED As Integer = &HA027
    Public Const EMF1_LM40_FINAL_SPEED As Integer = &HA028
    Public Const EMF1_LM41_HIGH_SPEED_SELECT As Integer = &HA029
    Public Const EMF1_LM42_HIGH_SPEED As Integer = &HA02A
    Public Const EMF1_LM43_HIGH_SPEED_REV As Integer = &HA02B
    Public Const EMF1_LM44_LOW_SPEED_SELECT As Integer = &HA02C
    Public Const EMF1_LM45_LOW_SPEED As Integer = &HA02D
    Public Const EMF1_LM46_LOW_SPEED_CHANGE_TRQ As Integer = &HA02E
    Public Const EMF1_LM47_DRIVE_MODE_SELECT As Integer = &HA02F
    Public Const EMF1_LM48_STOP_TIME As Integer = &HA030
    Public Const EMF1_LM49_RUN_TIME As Integer = &HA031
    Public Const EMF1_LM50_PULSE_LEVEL As Integer = &HA032
    Public Const EMF1_LM51_PULSE_COUNT As Integer = &HA033
    Public Const EMF1_LM52_DRIVE_CONTROL_SELECT As Integer = &HA034
    Public Const EMF1_LM53_FIRST_SLOPE As Integer = &HA035
    Public Const EMF1_LM54_DRIVE_SLOPE As Integer = &HA036
    Public Const EMF1_LM55_D_END_TRQ As Integer = &HA037
    Public Const EMF1_LM56_D_END_TIME As Integer = &HA038
    Public Const EMF1_LM57_MICRO_PULSE_SELECT As Integer = &HA039
    Public Const EMF1_LM58_MICRO_PULSE_LEVEL As Integer = &HA03A
    Public Const EMF1_LM59_MICRO_PULSE_CHG_TRQ As Integer = &HA03B
    Public Const EMF1_LM60_MICRO_PULSE_SLOPE As Integer = &HA03C
    Public Const EMF1_LM61_RVS_PULSE_SELECT As Integer = &HA03D
    Public Const EMF1_LM62_RVS_PULSE_OFF_TIME As Integer = &HA03E
    Public Const EMF1_LM63_RVS_PULSE_ON_TIME As Integer = &HA03F
    Public Const EMF1_LM64_RVS_PULSE_LEVEL As Integer = &HA040
    Public Const EMF1_LM65_CURRENT_LIMIT As Integer = &HA041
    Public Const EMF1_LM66_S_MON_SELECT As Integer = &HA042
    Public Const EMF1_LM67_S_MON_START_ANG As Integer = &HA043
    Public Const EMF1_LM68_S_MON_MONITOR_ANG As Integer = &HA044
    Public Const EMF1_LM69_MONITOR_TRQ_MIN As Integer = &HA045
    Public Const EMF1_LM70_MONITOR_TRQ_MAX As Integer = &HA046
    Public Const EMF1_LM71_S_CUR_MON_SELECT As Integer = &HA047
    Public Const EMF1_LM72_S_CUR_MON_START_ANG As Integer = &HA048
    Public Const EMF1_LM73_S_CUR_MON_ANG As Integer = &HA049
    Public Const EMF1_LM74_S_CUR_MON_MIN As Integer = &HA04A
    Public Const EMF1_LM75_S_CUR_MON_MAX As Integer = &HA04B
    Public Const EMF1_LM76_F_CUR_MON_SELECT As Integer = &HA04C
    Public Const EMF1_LM77_F_CUR_MON_MIN As Integer = &HA04D
    Public Const EMF1_LM78_F_CUR_MON_MAX As Integer = &HA04E
    Public Const EMF1_LM79_COUNTER_TYPE As Integer = &HA04F
    Public Const EMF1_LM80_COUNTER_NUMBER As Integer = &HA050
    Public Const EMF1_LM81_COUNTER_METHOD As Integer = &HA051
    Public Const EMF1_LM82_DIRECTION As Integer = &HA052
    Public Const EMF1_LM83_TREND_MONITOR As Integer = &HA053
    Public Const EMF1_LM84_SAMPLE_SIZE As Integer = &HA054
    Public Const EMF1_LM85_X_TRQ_MIN As Integer = &HA055
    Public Const EMF1_LM86_X_TRQ_MAX As Integer = &HA056
    Public Const EMF1_LM87_X_ANG_MIN As Integer = &HA057
    Public Const EMF1_LM88_X_ANG_MAX As Integer = &HA058
    Public Const EMF1_LM89_R_TRQ_MIN As Integer = &HA059
    Public Const EMF1_LM90_R_TRQ_MAX As Integer = &HA05A
    Public Const EMF1_LM91_R_ANG_MIN As Integer = &HA05B
    Public Const EMF1_LM92_R_ANG_MAX As Integer = &HA05C
    Public Const EMF1_LM93_DATA_OUT As Integer = &HA05D
    Public Const EMF1_LM94_RUNDOWN_ANGLE As Integer = &HA05E
    Public Const EMF1_LM95_RUNDOWN_ANGLE_MIN As Integer = &HA05F
    Public Const EMF1_LM96_RUNDOWN_ANGLE_MAX As Integer = &HA060
    Public Const EMF1_LM97_COUNT_METHOD As Integer = &HA061
    Public Const EMF1_LM98_TOOL_LOCK As Integer = &HA062
    Public Const EMF1_LM99_SUBSCRIPTION As Integer = &HA063
    Public Const EMF1_LM100_SEAT_TRQ_MIN As Integer = &HA064
    Public Const EMF1_LM101_ANG_START_TRQ_MIN As Integer = &HA065
    Public Const EMF1_LM102_ANG_START_TRQ_MAX As Integer = &HA066
    Public Const EMF1_LM103_IDLE_TIME As Integer = &HA067
    Public Const EMF1_LM104_SELF_TAP_SELECT As Integer = &HA068
    Public Const EMF1_LM105_SELF_TAP_INTERVAL As Integer = &HA069
    Public Const EMF1_LM106_SELF_TAP_NUM As Integer = &HA06A
    Public Const EMF1_LM107_SELF_TAP_MIN As Integer = &HA06B
    Public Const EMF1_LM108_SELF_TAP_MAX As Integer = &HA06C
    Public Const EMF1_LM109_COMPENSATE_SELECT As Integer = &HA06D
    Public Const EMF1_LM110_COMPENSATE_POINT As Integer = &HA06E
    Public Const EMF1_LM111_R_ANG_PULSE_START_TORQUE As Integer = &HA06F
    Public Const EMF1_LM112_R_ANG_ANGLE_START_TORQUE As Integer = &HA070
    Public Const EMF1_LM113_R_ANG_FINAL_MIN_TRQUE As Integer = &HA071
    Public Const EMF1_LM114_R_ANG_FINAL_MAX_TORQUE As Integer = &HA072
    Public Const EMF1_LM115_R_ANG_PEAK_MIN_TORQUE As Integer = &HA073
    Public Const EMF1_LM116_R_ANG_PEAK_MAX_TORQUE As Integer = &HA074
    Public Const EMF1_LM117_R_ANG_FINAL_MIN_ANGLE As Integer = &HA075
    Public Const EMF1_LM118_R_ANG_TARGET_ANGLE As Integer = &HA076
    Public Const EMF1_LM119_R_ANG_FINAL_MAX_ANGLE As Integer = &HA077
    Public Const EMF1_LM120_R_ANG_SPEED As Integer = &HA078
    Public Const EMF1_LM121_R_ANG_SLOPE As Integer = &HA079
    Public Const EMF1_LM122_F_MON_SEL As Integer = &HA07A
    Public Const EMF1_LM123_F_MON_START_MIN_TORQUE As Integer = &HA07B
    Public Const EMF1_LM124_F_MON_START_MAX_TORQUE As Integer = &HA07C
    Public Const EMF1_LM125_F_MON_END_MIN_TORQUE As Integer = &HA07D
    Public Const EMF1_LM126_F_MON_END_MAX_TORQUE As Integer = &HA07E
    Public Const EMF1_LM127_F_MON_START_ANGLE As Integer = &HA07F
    Public Const EMF1_LM128_F_MON_END_ANGLED As Integer = &HA080
    Public Const EMF1_LM129_STAT_SELECT As Integer = &HA081
    Public Const EMF1_LM130_STAT_SUBGROUP_SIZE As Integer = &HA082
    ''' <summary>
    ''' Names with a range (LM131_149, LM182_199, LM207_209, LM237_249) mark the first address of a
    ''' span that has no named members. For example, LM131_149 at &amp;HA083 is followed by LM150 at
    ''' &amp;HA096 = &amp;HA000 + 150.
    ''' </summary>
    Public Const EMF1_LM131_149_SUBSCRIPTION As Integer = &HA083
    Public Const EMF1_LM150_MULTI_CHANNEL As Integer = &HA096
    Public Const EMF1_LM151_STAGE_LIST_1 As Integer = &HA097
    Public Const EMF1_LM152_STAGE_LIST_2 As Integer = &HA098
    Public Const EMF1_LM153_STAGE_LIST_3 As Integer = &HA099
    Public Const EMF1_LM154_STAGE_LIST_4 As Integer = &HA09A
    Public Const EMF1_LM155_STAGE_LIST_5 As Integer = &HA09B
    Public Const EMF1_LM156_STAGE_LIST_6 As Integer = &HA09C
    Public Const EMF1_LM157_STAGE_LIST_7 As Integer = &HA09D
    Public Const EMF1_LM158_STAGE_LIST_8 As Integer = &HA09E
    Public Const EMF1_LM159_BAT_COUNT As Integer = &HA09F
    Public Const EMF1_LM160_BAT_SIZE As Integer = &HA0A0
    Public Const EMF1_LM161_TOOL_LOCK As Integer = &HA0A1
    Public Const EMF1_LM162_STOP_BETWEEN_STAGES As Integer = &HA0A2
    Public Const EMF1_LM163_RESULT_TORQUE As Integer = &HA0A3
    Public Const EMF1_LM164_RESULT_ANGLE As Integer = &HA0A4
    Public Const EMF1_LM165_RESULT_RUNDOWN As Integer = &HA0A5
    Public Const EMF1_LM166_RESULT_SELF_TAP As Integer = &HA0A6
    Public Const EMF1_LM167_RESULT_S_MON As Integer = &HA0A7
    Public Const EMF1_LM168_RESULT_F_MON As Integer = &HA0A8
    Public Const EMF1_LM169_RESULT_S_CUR_MON As Integer = &HA0A9
    Public Const EMF1_LM170_RESULT_F_CUR_MON As Integer = &HA0AA
    Public Const EMF1_LM171_RESULT_STAT As Integer = &HA0AB
    Public Const EMF1_LM172_RESULT_SUBSCRIPTION_1 As Integer = &HA0AC
    ''' <summary>
    ''' LM173 is a run of EMF1_LM173_TRQ_CURVE_STAGE_NUM = 8 registers, &amp;HA0AD-&amp;HA0B4, so
    ''' the next name, LM181, lands at &amp;HA0B5.
    ''' </summary>
    Public Const EMF1_LM173_TRQ_CURVE_STAGE_NUM As Integer = &H8
    Public Const EMF1_LM173_TRQ_CURVE_STAGE As Integer = &HA0AD
    Public Const EMF1_LM181_DATA_OUT As Integer = &HA0B5
    Public Const EMF1_LM182_199_SUBSCRIPTION As Integer = &HA0B6
    Public Const EMF1_LM200_MLT_SYNC_TIGHTENING As Integer = &HA0C8
    Public Const EMF1_LM201_MLT_SYNC_LOOSENING As Integer = &HA0C9
    Public Const EMF1_LM202_MLT_SYNC_CONTINUE As Integer = &HA0CA
    Public Const EMF1_LM203_MLT_SYNC_TIME As Integer = &HA0CB
    Public Const EMF1_LM204_MLT_CHANNEL_MON As Integer = &HA0CC
    Public Const EMF1_LM205_MLT_JOB_NUM_MON As Integer = &HA0CD
    Public Const EMF1_LM206_MLT_COUNT_MON As Integer = &HA0CE
    Public Const EMF1_LM207_209_SUBSCRCRIPTION As Integer = &HA0CF
    ''' <summary>
    ''' From here on, the number in the name no longer matches the address: LM210 is at &amp;HA0D3,
    ''' which is 211 above &amp;HA000. The trailing number on each name matches a channel-1
    ''' parameter number; for example, _9 matches EMF1_CH01_09_FINAL_TRQ_MIN.
    ''' </summary>
    Public Const EMF1_LM210_MCH_FINAL_TRQ_MIN_9 As Integer = &HA0D3
    Public Const EMF1_LM211_MCH_TARGET_TRQ_10 As Integer = &HA0D4
    Public Const EMF1_LM211_MCH_FINAL_TRQ_MAX_11 As Integer = &HA0D5
    Public Const EMF1_LM213_MCH_FINAL_TIME_MIN_34 As Integer = &HA0D6
    Public Const EMF1_LM214_MCH_FINAL_TIME_MAX_35 As Integer = &HA0D7
    Public Const EMF1_LM215_MCH_PEAK_TRQ_MIN_12 As Integer = &HA0D8
    Public Const EMF1_LM216_MCH_PEAK_TRQ_MAX_13 As Integer = &HA0D9
    Public Const EMF1_LM217_MCH_FINAL_ANGLE_MIN_14 As Integer = &HA0DA
    Public Const EMF1_LM218_MCH_TARGET_ANGLE_15 As Integer = &HA0DB
    Public Const EMF1_LM219_MCH_FINAL_ANGLE_MAX_16 As Integer = &HA0DC
    Public Const EMF1_LM220_MCH_SEAT_TRQ_MAX_6 As Integer = &HA0DD
    Public Const EMF1_LM221_MCH_PRE_SEAT_TRQ_TIME_33 As Integer = &HA0DE
    Public Const EMF1_LM222_MCH_RUNDOWN_ANGLE_MIN_95 As Integer = &HA0DF
    Public Const EMF1_LM223_MCH_RUNDOWN_ANGLE_MAX_96 As Integer = &HA0E0
    Public Const EMF1_LM224_MCH_SELF_TAP_MIN_107 As Integer = &HA0E1
    Public Const EMF1_LM225_MCH_SELF_TAP_MAX_108 As Integer = &HA0E2
    Public Const EMF1_LM226_MCH_MONITOR_TRQ_MIN_69 As Integer = &HA0E3
    Public Const EMF1_LM227_MCH_MONITOR_TRQ_MAX_70 As Integer = &HA0E4
    Public Const EMF1_LM228_MCH_S_CUR_MON_MIN_74 As Integer = &HA0E5
    Public Const EMF1_LM229_MCH_S_CUR_MON_MAX_75 As Integer = &HA0E6
    Public Const EMF1_LM230_MCH_F_CUR_MON_MIN_77 As Integer = &HA0E7
    Public Const EMF1_LM231_MCH_F_CUR_MON_MAX_78 As Integer = &HA0E8
    Public Const EMF1_LM237_249_SUBSCRCRIPTION As Integer = &HA0E9
    ''' <summary>
    ''' Relay unit fields: version in 4 registers at &amp;HD000-&amp;HD003, serial number in 2
    ''' registers at &amp;HD004-&amp;HD005, select at &amp;HD006.
    ''' </summary>
    Public Const EMF1_RELAY_UNIT_SOFT_VERSION_LEN As Integer = &H4
    Public Const EMF1_RELAY_UNIT_SOFT_VERSION As Integer = &HD000
    Public Const EMF1_RELAY_UNIT_SERIAL_NUMBER_LEN As Integer = &H2
    Public Const EMF1_RELAY_UNIT_SERIAL_NUMBER As Integer = &HD004
    Public Const EMF1_RELAY_UNIT_SELECT As Integer = &HD006
    ''' <summary>
    ''' Socket tray settings at &amp;HD010-&amp;HD013 and &amp;HD018, closed by &amp;HD01F.
    ''' </summary>
    Public Const EMF1_S_PRM_SOCKET_TRAY_SELECT As Integer = &HD010
    Public Const EMF1_S_PRM_SOCKET_NUMBER As Integer = &HD011
    Public Const EMF1_S_PRM_SOCKET_TRAY_SELECT_CONNECTION As Integer = &HD012
    Public Const EMF1_S_PRM_SOCKET_TRAY_MODE_SELECT As Integer = &HD013
    Public Const EMF1_S_PRM_SOCKET_TRAY_NOT_READY_LED As Integer = &HD018
    Public Const EMF1_S_PRM_SUBSCRIPTION As Integer = &HD01F
    '
    'EMF Parameter Area2
    '
    Public Const EMF_PARAMETER_AREA2 As Integer = &H1
    ''' <summary>
    ''' This is file EMF_PARAMETER_AREA2 = 1, sent as file 2. It holds EMF2_ID_AREA_MAX = &amp;H64 =
    ''' 100 ID records of EMF2_ID_AREA_NUM = &amp;H10 = 16 registers each. Record 1 holds a
    ''' 13-register ID at 0-&amp;HC, then job at &amp;HD, channel at &amp;HE and multichannel at
    ''' &amp;HF, so the next record would start at &amp;H10. 100 records of 16 fill 0-&amp;H63F,
    ''' below the I/O allocation at &amp;H700.
    ''' </summary>
    Public Const EMF2_ID_AREA_MAX As Integer = &H64
    Public Const EMF2_ID_AREA_NUM As Integer = &H10
    Public Const EMF2_ID_AREA1_ID_LEN As Integer = &HD
    Public Const EMF2_ID_AREA1_ID As Integer = &H0
    Public Const EMF2_ID_AREA1_JOB As Integer = &HD
    Public Const EMF2_ID_AREA1_CHANNEL As Integer = &HE
    Public Const EMF2_ID_AREA1_MULTICHANNEL As Integer = &HF
    Public Const EMF2_ID_AREA1_SUBSCRIPTION As Integer = &H10
    ''' <summary>
    ''' The expanded ID table repeats the same 16-register record from &amp;HD000 for
    ''' EMF2_ID_AREA_EXPAND_MAX = &amp;H190 = 400 records. That is 6400 registers, ending at
    ''' &amp;HE8FF.
    ''' </summary>
    Public Const EMF2_ID_AREA_EXPAND_MAX As Integer = &H190
    Public Const EMF2_ID_AREA1_EXPAND_ID As Integer = &HD000
    Public Const EMF2_ID_AREA1_EXPAND_JOB As Integer = &HD00D
    Public Const EMF2_ID_AREA1_EXPAND_CHANNEL As Integer = &HD00E
    Public Const EMF2_ID_AREA1_EXPAND_MULTICHANNEL As Integer = &HD00F
    Public Const EMF2_ID_AREA1_EXPAND_SUBSCRIPTION As Integer = &HD010
    ''' <summary>
    ''' I/O allocation tables, each a count plus a first address: 16 at &amp;H700, 16 at &amp;H720,
    ''' the relay pair at &amp;H750-&amp;H751, 16 at &amp;H760 and 16 at &amp;H780.
    ''' </summary>
    Public Const EMF2_IO_ALLOCATION_CNTIN_MAX As Integer = &H10
    Public Const EMF2_IO_ALLOCATION_CNTIN01 As Integer = &H700
    Public Const EMF2_IO_ALLOCATION_CNTOUT_MAX As Integer = &H10
    Public Const EMF2_IO_ALLOCATION_CNTOUT01 As Integer = &H720
    ''' <summary>
    ''' EMF2_IO_ALLOCATION_EXIN_MAX is 3, while a fourth name, EXIN04, is declared at &amp;H740 + 3
    ''' = &amp;H743.
    ''' </summary>
    Public Const EMF2_IO_ALLOCATION_EXIN_MAX As Integer = &H3
    Public Const EMF2_IO_ALLOCATION_EXIN01 As Integer = &H740
    Public Const EMF2_IO_ALLOCATION_EXIN04 As Integer = &H743
    Public Const EMF2_IO_ALLOCATION_RY01 As Integer = &H750
    Public Const EMF2_IO_ALLOCATION_RY02 As Integer = &H751
    Public Const EMF2_IO_ALLOCATION_RMIN_MAX As Integer = &H10
    Public Const EMF2_IO_ALLOCATION_RMIN01 As Integer = &H760
    Public Const EMF2_IO_ALLOCATION_RMOUT_MAX As Integer = &H10
    Public Const EMF2_IO_ALLOCATION_RMOUT01 As Integer = &H780
    ''' <summary>
    ''' TCU allocations pack back to back: 6 at &amp;H7A0, 3 at &amp;H7A6, 6 at &amp;H7B0, 3 at
    ''' &amp;H7B6, 32 at &amp;H7C0-&amp;H7DF and 32 at &amp;H7E0-&amp;H7FF. They end just below the
    ''' PLC settings at &amp;H800.
    ''' </summary>
    Public Const EMF2_TCU_IO_ALLOCATION_CNTIN_MAX As Integer = &H6
    Public Const EMF2_TCU_IO_ALLOCATION_CNTIN01 As Integer = &H7A0
    Public Const EMF2_TCU_IO_ALLOCATION_SW_MAX As Integer = &H3
    Public Const EMF2_TCU_IO_ALLOCATION_SW1 As Integer = &H7A6
    Public Const EMF2_TCU_IO_ALLOCATION_CNTOUT_MAX As Integer = &H6
    Public Const EMF2_TCU_IO_ALLOCATION_CNTOUT01 As Integer = &H7B0
    Public Const EMF2_TCU_IO_ALLOCATION_LED_MAX As Integer = &H3
    Public Const EMF2_TCU_IO_ALLOCATION_LED1 As Integer = &H7B6
    Public Const EMF2_TCU_IO_ALLOCATION_EXIN_MAX As Integer = &H20
    Public Const EMF2_TCU_IO_ALLOCATION_EXIN01 As Integer = &H7C0
    Public Const EMF2_TCU_IO_ALLOCATION_EXOUT_MAX As Integer = &H20
    Public Const EMF2_TCU_IO_ALLOCATION_EXOUT01 As Integer = &H7E0
    ''' <summary>
    ''' PLC settings are packed with no gaps: a 4-register bit-device address at
    ''' &amp;H800-&amp;H803, bit lengths at &amp;H804-&amp;H805, a 4-register word-device address at
    ''' &amp;H806-&amp;H809, and word lengths at &amp;H80A-&amp;H80B.
    ''' </summary>
    Public Const EMF2_PLC_BIT_DEVICE_TOP_ADDRESS_LEN As Integer = &H4
    Public Const EMF2_PLC_BIT_DEVICE_TOP_ADDRESS As Integer = &H800
    Public Const EMF2_PLC_IN_BIT_LENGTH As Integer = &H804
    Public Const EMF2_PLC_OUT_BIT_LENGTH As Integer = &H805
    Public Const EMF2_PLC_WORD_DEVICE_TOP_ADDRESS_LEN As Integer = &H4
    Public Const EMF2_PLC_WORD_DEVICE_TOP_ADDRESS As Integer = &H806
    Public Const EMF2_PLC_IN_WORD_LENGTH As Integer = &H80A
    Public Const EMF2_PLC_OUT_WORD_LENGTH As Integer = &H80B
    ''' <summary>
    ''' Four device lists of 32 registers follow each other: &amp;H80C, &amp;H80C + &amp;H20 =
    ''' &amp;H82C, &amp;H84C and &amp;H86C. The last one ends at &amp;H88B.
    ''' </summary>
    Public Const EMF2_PLC_IN_BIT_DEVICE_MAX As Integer = &H20
    Public Const EMF2_PLC_IN_BIT_DEVICE01 As Integer = &H80C
    Public Const EMF2_PLC_OUT_BIT_DEVICE_MAX As Integer = &H20
    Public Const EMF2_PLC_OUT_BIT_DEVICE01 As Integer = &H82C
    Public Const EMF2_PLC_IN_WORD_DEVICE_MAX As Integer = &H20
    Public Const EMF2_PLC_IN_WORD_DEVICE01 As Integer = &H84C
    Public Const EMF2_PLC_OUT_WORD_DEVICE_MAX As Integer = &H20
    Public Const EMF2_PLC_OUT_WORD_DEVICE01 As Integer = &H86C
    ''' <summary>
    ''' 100 fieldbus entries of 2 registers make 200 = &amp;HC8 registers. The input list therefore
    ''' ends at &amp;H10C7, before the output list begins at &amp;H1100.
    ''' </summary>
    Public Const EMF2_FIELDBUS_BIT_MAP_LIST_NUM As Integer = &H64
    Public Const EMF2_FIELDBUS_BIT_MAP_LIST_LEN As Integer = &H2
    Public Const EMF2_FIELDBUS_INPUT_BIT_MAP_LIST As Integer = &H1000
    Public Const EMF2_FIELDBUS_OUTPUT_BIT_MAP_LIST As Integer = &H1100
    ''' <summary>
    ''' Trace jobs: 99 jobs, EMF2_TRACE_JOB_NUM = &amp;HD0 = 208 registers each by count, with job 1
    ''' at &amp;H2000. The job header is &amp;H2000-&amp;H2009 (closed at &amp;H200F), and steps
    ''' start at &amp;H2010. 99 jobs of 208 registers take 20592 = &amp;H5070 registers, ending at
    ''' &amp;H706F, just below the trace job names at &amp;H7100.
    ''' </summary>
    Public Const EMF2_TRACE_JOB_MAX As Integer = &H63
    Public Const EMF2_TRACE_JOB_NUM As Integer = &HD0
    Public Const EMF2_TRACE_JOB01_SEAQUENCE As Integer = &H2000
    Public Const EMF2_TRACE_JOB01_START_WAIT_TIME As Integer = &H2001
    Public Const EMF2_TRACE_JOB01_JOB_END_TIME As Integer = &H2002
    Public Const EMF2_TRACE_JOB01_COUNT_METHOD As Integer = &H2003
    Public Const EMF2_TRACE_JOB01_LINE_CONTROL_SELECT As Integer = &H2004
    Public Const EMF2_TRACE_JOB01_REPEAT_JOB As Integer = &H2005
    Public Const EMF2_TRACE_JOB01_TOOL_LOOSING As Integer = &H2006
    Public Const EMF2_TRACE_JOB01_TOOL_LOCK As Integer = &H2007
    Public Const EMF2_TRACE_JOB01_END_POSITION As Integer = &H2008
    Public Const EMF2_TRACE_JOB01_POSITION_MONITOR As Integer = &H2009
    Public Const EMF2_TRACE_JOB01_SUBSCRIPTION1 As Integer = &H200F
    ''' <summary>
    ''' 63 steps of 3 registers (channel and two tolerances) make 189 = &amp;HBD registers.
    ''' &amp;H2010 + &amp;HBD = &amp;H20CD, the address EMF2_TRACE_JOB01_SUBSCRIPTION2 names, so
    ''' header plus steps fit the 208 registers per job.
    ''' </summary>
    Public Const EMF2_TRACE_JOB01_STEP01_63_MAX As Integer = &H3F
    Public Const EMF2_TRACE_JOB01_STEP01_MAX As Integer = &H3
    Public Const EMF2_TRACE_JOB01_STEP01_CH As Integer = &H2010
    Public Const EMF2_TRACE_JOB01_STEP01_TOLERANCE1 As Integer = &H2011
    Public Const EMF2_TRACE_JOB01_STEP01_TOLERANCE2 As Integer = &H2012
    Public Const EMF2_TRACE_JOB01_SUBSCRIPTION2 As Integer = &H20CD
    ''' <summary>
    ''' 99 trace job names of 13 registers, &amp;H7100-&amp;H7606.
    ''' </summary>
    Public Const EMF2_TRACE_JOB_JOB_NAME_MAX As Integer = &H63
    Public Const EMF2_TRACE_JOB_JOB_NAME_LEN As Integer = &HD
    Public Const EMF2_TRACE_JOB_JOB_NAME As Integer = &H7100
    ''' <summary>
    ''' Step coordinates store X, Y and Z in three consecutive registers from &amp;H8000. 63 steps
    ''' of 3 end at &amp;H8000 + &amp;HBD = &amp;H80BD, the address
    ''' EMF2_TRACE_JOB01_STEP1_COORDINATE_SUBSCRIPTION names. EMF2_TRACE_JOB_STEP_COORDINATE_NUM =
    ''' &amp;HC0 = 192 registers gives each job's coordinate block room for those 189.
    ''' </summary>
    Public Const EMF2_TRACE_JOB_STEP_COORDINATE_NUM As Integer = &HC0
    Public Const EMF2_TRACE_JOB01_STEP1_COORDINATE_MAX As Integer = &H3
    Public Const EMF2_TRACE_JOB01_STEP1_COORDINATE_X As Integer = &H8000
    Public Const EMF2_TRACE_JOB01_STEP1_COORDINATE_Y As Integer = &H8001
    Public Const EMF2_TRACE_JOB01_STEP1_COORDINATE_Z As Integer = &H8002
    Public Const EMF2_TRACE_JOB01_STEP1_COORDINATE_SUBSCRIPTION As Integer = &H80BD
    '
    'EMF Serial EEPROM Area
    '
    Public Const EMF_SERIAL_EEPROM_AREA As Integer = &H2
    ''' <summary>
    ''' This is file EMF_SERIAL_EEPROM_AREA = 2, sent as file 3. Block 0 fields pack back to back:
    ''' serial number in 14 registers (0-&amp;HD), two DIP switch registers at &amp;HE and &amp;HF,
    ''' result allocation in 3 at &amp;H10-&amp;H12, result byte at &amp;H13, controller name in 13
    ''' at &amp;H14-&amp;H20, tool MAC in 4 at &amp;H21-&amp;H24, 32-bit address in 2 at
    ''' &amp;H25-&amp;H26, and allocation 2 at &amp;H27.
    ''' </summary>
    Public Const EMF3_BLOCK_0_SERIAL_NUMBER_LEN As Integer = &HE
    Public Const EMF3_BLOCK_0_SERIAL_NUMBER As Integer = &H0
    Public Const EMF3_BLOCK_0_SOFT_DIP_SW1 As Integer = &HE
    Public Const EMF3_BLOCK_0_SOFT_DIP_SW2 As Integer = &HF
    Public Const EMF3_BLOCK_0_RESULT_ALLOCATION_LEN As Integer = &H3
    Public Const EMF3_BLOCK_0_RESULT_ALLOCATION As Integer = &H10
    Public Const EMF3_BLOCK_0_RESULT_BYTE As Integer = &H13
    Public Const EMF3_BLOCK_0_CONTROLLER_NAME_LEN As Integer = &HD
    Public Const EMF3_BLOCK_0_CONTROLLER_NAME As Integer = &H14
    Public Const EMF3_BLOCK_0_TOOL_MAC_ADDRESS_LEN As Integer = &H4
    Public Const EMF3_BLOCK_0_TOOL_MAC_ADDRESS As Integer = &H21
    Public Const EMF3_BLOCK_0_TOOL_32BIT_ADDRESS_LEN As Integer = &H2
    Public Const EMF3_BLOCK_0_TOOL_32BIT_ADDRESS As Integer = &H25
    Public Const EMF3_BLOCK_0_RESULT_ALLOCATION2_LEN As Integer = &H1
    Public Const EMF3_BLOCK_0_RESULT_ALLOCATION2 As Integer = &H27
    ''' <summary>
    ''' EMF3_BLOCK_0_RESULT_ALLOCATION2_USED_COUNT = &amp;HA = 10 is a count, not an address.
    ''' </summary>
    Public Const EMF3_BLOCK_0_RESULT_ALLOCATION2_USED_COUNT As Integer = &HA
    Public Const EMF3_BLOCK_0_CHECK_AREA As Integer = &H7E
    ''' <summary>
    ''' Block bases step by &amp;H80 = 128 registers: block 4 is at 4 * &amp;H80 = &amp;H200, then
    ''' block 5 at &amp;H280, block 6 at &amp;H300 and block 7 at &amp;H380. EMF3_BLOCK_0_CHECK_AREA
    ''' at &amp;H7E lies inside block 0 (0-&amp;H7F).
    ''' </summary>
    Public Const EMF3_BLOCK_4_FREE_AREA1 As Integer = &H200
    Public Const EMF3_BLOCK_5_FREE_AREA2 As Integer = &H280
    Public Const EMF3_BLOCK_5_RESULT_ALLOCATION_LEN As Integer = &H3
    Public Const EMF3_BLOCK_5_RESULT_ALLOCATION2_LEN As Integer = &H1
    ''' <summary>
    ''' Block 5 holds three bit maps. Each is a 3-register part followed by a 1-register second
    ''' part, matching the _LEN values 3 and 1: &amp;H280 + 3 = &amp;H283, &amp;H284 + 3 =
    ''' &amp;H287, &amp;H288 + 3 = &amp;H28B.
    ''' </summary>
    Public Const EMF3_BLOCK_5_FASTENING_RESULT_MONITOR_BIT_MAP As Integer = &H280
    Public Const EMF3_BLOCK_5_FASTENING_RESULT_MONITOR2_BIT_MAP As Integer = &H283
    Public Const EMF3_BLOCK_5_TRQ_CURVE_RESULT_MONITOR_BIT_MAP As Integer = &H284
    Public Const EMF3_BLOCK_5_TRQ_CURVE_RESULT_MONITOR2_BIT_MAP As Integer = &H287
    Public Const EMF3_BLOCK_5_TRQ_CURVE_RESULT_HISTORY_BIT_MAP As Integer = &H288
    Public Const EMF3_BLOCK_5_TRQ_CURVE_RESULT_HISTORY2_BIT_MAP As Integer = &H28B
    Public Const EMF3_BLOCK_6_FREE_AREA3 As Integer = &H300
    Public Const EMF3_BLOCK_7_FREE_AREA4 As Integer = &H380
    '
    'EMF Result Area
    '
    Public Const EMF_RESULT_AREA_START As Integer = &H3
    ''' <summary>
    ''' Result files start at file 3, and EMF_RESULT_AREA_MAX = &amp;H11 = 17 of them run to file
    ''' 19. EMF_TRC_AREA_START = &amp;H14 = 20 is the next file number.
    ''' </summary>
    Public Const EMF_RESULT_AREA_MAX As Integer = &H11
    '
    'EMF Trace Area
    '
    Public Const EMF_TRC_AREA_START As Integer = &H14
    'Last Trace Area
    Public Const EMF_LAST_TRC_TIGHTENING_ID As Integer = &H0
    ''' <summary>
    ''' This is the last-trace header in file EMF_LAST_TRC_AREA = &amp;H14. The tightening ID at 0
    ''' takes two registers, so the pointer is at 2. Fields that step by two, such as MON_ANGLE
    ''' &amp;HD to MON_TIME &amp;HF, leave room for a high/low pair readable with ConvExMFToSLong.
    ''' </summary>
    Public Const EMF_LAST_TRC_POINTER As Integer = &H2
    Public Const EMF_LAST_TRC_FLAG As Integer = &H3
    Public Const EMF_LAST_TRC_SAMPLE_TIME As Integer = &H4
    Public Const EMF_LAST_TRC_YEAR_MONTH As Integer = &H5
    Public Const EMF_LAST_TRC_DAY_HOUR As Integer = &H6
    Public Const EMF_LAST_TRC_MINUTE_SECOND As Integer = &H7
    Public Const EMF_LAST_TRC_JOB As Integer = &H8
    Public Const EMF_LAST_TRC_CHANNEL As Integer = &H9
    Public Const EMF_LAST_TRC_COUNTER As Integer = &HA
    Public Const EMF_LAST_TRC_START_TORQUE As Integer = &HB
    Public Const EMF_LAST_TRC_MON_TORQUE As Integer = &HC
    Public Const EMF_LAST_TRC_MON_ANGLE As Integer = &HD
    Public Const EMF_LAST_TRC_MON_TIME As Integer = &HF
    Public Const EMF_LAST_TRC_PULSE_START_TORQUE As Integer = &H11
    Public Const EMF_LAST_TRC_PULSE_START_ANGLE As Integer = &H12
    Public Const EMF_LAST_TRC_PULSE_START_TIME As Integer = &H14
    Public Const EMF_LAST_TRC_SEAT_TORQUE As Integer = &H16
    Public Const EMF_LAST_TRC_SEAT_ANGLE As Integer = &H17
    Public Const EMF_LAST_TRC_SEAT_TIME As Integer = &H19
    Public Const EMF_LAST_TRC_SEAT_PEAK_TORQUE As Integer = &H1B
    Public Const EMF_LAST_TRC_SEAT_PEAK_ANGLE As Integer = &H1C
    Public Const EMF_LAST_TRC_SEAT_PEAK_TIME As Integer = &H1E
    Public Const EMF_LAST_TRC_ANGLE_START_TORQUE As Integer = &H20
    Public Const EMF_LAST_TRC_ANGLE_START_ANGLE As Integer = &H21
    Public Const EMF_LAST_TRC_ANGLE_START_TIME As Integer = &H23
    Public Const EMF_LAST_TRC_SNUG_TORQUE As Integer = &H25
    Public Const EMF_LAST_TRC_SNUG_ANGLE As Integer = &H26
    Public Const EMF_LAST_TRC_SNUG_TIME As Integer = &H28
    Public Const EMF_LAST_TRC_FINAL_TORQUE As Integer = &H2A
    Public Const EMF_LAST_TRC_FINAL_ANGLE As Integer = &H2B
    Public Const EMF_LAST_TRC_FINAL_TIME As Integer = &H2D
    Public Const EMF_LAST_TRC_FINAL_TORQUE_ANGLE As Integer = &H2F
    Public Const EMF_LAST_TRC_FINAL_TORQUE_TIME As Integer = &H31
    Public Const EMF_LAST_TRC_PEAK_TORQUE As Integer = &H33
    Public Const EMF_LAST_TRC_PEAK_ANGLE As Integer = &H34
    Public Const EMF_LAST_TRC_PEAK_TIME As Integer = &H36
    Public Const EMF_LAST_TRC_TORQUE_RATE_1 As Integer = &H38
    Public Const EMF_LAST_TRC_TORQUE_RATE_2 As Integer = &H39
    Public Const EMF_LAST_TRC_BACK_RATE As Integer = &H3A
    Public Const EMF_LAST_TRC_YIELD_ANGLE As Integer = &H3B
    Public Const EMF_LAST_TRC_SECTION_CUR_MON As Integer = &H3D
    Public Const EMF_LAST_TRC_FINAL_CUR_MON As Integer = &H3E
    Public Const EMF_LAST_TRC_TOTAL_TIME As Integer = &H3F
    Public Const EMF_LAST_TRC_RESULT_BIT As Integer = &H41
    Public Const EMF_LAST_TRC_TARGET_TORQUE As Integer = &H43
    Public Const EMF_LAST_TRC_LAST_TORQUE_MIN As Integer = &H44
    Public Const EMF_LAST_TRC_LAST_TORQUE_MAX As Integer = &H45
    Public Const EMF_LAST_TRC_PEAK_TORQUE_MIN As Integer = &H46
    Public Const EMF_LAST_TRC_PEAK_TORQUE_MAX As Integer = &H47
    Public Const EMF_LAST_TRC_TARGET_ANGLE As Integer = &H48
    Public Const EMF_LAST_TRC_FINAL_ANGLE_MIN As Integer = &H49
    Public Const EMF_LAST_TRC_FINAL_ANGLE_MAX As Integer = &H4A
    Public Const EMF_LAST_TRC_PRE_SEAT_TRQ_TIME As Integer = &H4B
    Public Const EMF_LAST_TRC_FINAL_TIME_MIN As Integer = &H4C
    Public Const EMF_LAST_TRC_FINAL_TIME_MAX As Integer = &H4D
    Public Const EMF_LAST_TRC_ID_NUMBER_LEN As Integer = &HD
    ''' <summary>
    ''' 13-register ID at &amp;H4E-&amp;H5A, so EMF_LAST_TRC_JOB_STEP follows at &amp;H5B.
    ''' </summary>
    Public Const EMF_LAST_TRC_ID_NUMBER As Integer = &H4E
    Public Const EMF_LAST_TRC_JOB_STEP As Integer = &H5B
    Public Const EMF_LAST_TRC_JOB_TOTAL_JUDGE As Integer = &H5C
    Public Const EMF_LAST_TRC_FASTENING_METHOD As Integer = &H5D
    Public Const EMF_LAST_TRC_START_POINT As Integer = &H5E
    Public Const EMF_LAST_TRC_RUNDOWN_ANGLE As Integer = &H5F
    Public Const EMF_LAST_TRC_RESULT_BIT2 As Integer = &H61
    Public Const EMF_LAST_TRC_SELF_TAP_PEAK_TRQ As Integer = &H63
    Public Const EMF_LAST_TRC_SELF_TAP_PEAK_ANGLE As Integer = &H64
    Public Const EMF_LAST_TRC_SELF_TAP_PEAK_TIME As Integer = &H66
    Public Const EMF_LAST_TRC_COMPENSATE_TRQUE As Integer = &H68
    Public Const EMF_LAST_TRC_SEAT_TRQUE_MIN As Integer = &H69
    Public Const EMF_LAST_TRC_SEAT_TRQUE_MAX As Integer = &H6A
    Public Const EMF_LAST_TRC_ANGLE_START_TRQUE_MIN As Integer = &H6B
    Public Const EMF_LAST_TRC_ANGLE_START_TRQUE_MAX As Integer = &H6C
    Public Const EMF_LAST_TRC_F_MON_TORQUE As Integer = &H6D
    Public Const EMF_LAST_TRC_F_MON_ANGLE As Integer = &H6E
    Public Const EMF_LAST_TRC_F_MON_TIME As Integer = &H70
    Public Const EMF_LAST_TRC_RESULT_BIT3 As Integer = &H72
    Public Const EMF_LAST_TRC_MCH_NO As Integer = &H74
    Public Const EMF_LAST_TRC_X_POSITION_DATA As Integer = &H75
    Public Const EMF_LAST_TRC_Y_POSITION_DATA As Integer = &H76
    Public Const EMF_LAST_TRC_Z_POSITION_DATA As Integer = &H77
    Public Const EMF_LAST_TRC_LAST_FASTEN_TR1MIN As Integer = &H78
    Public Const EMF_LAST_TRC_LAST_FASTEN_TR2MIN As Integer = &H79
    Public Const EMF_LAST_TRC_LAST_FASTEN_BTRMIN As Integer = &H7A
    Public Const EMF_LAST_TRC_LAST_FASTEN_SNUGTR As Integer = &H7B
    Public Const EMF_LAST_TRC_LAST_FASTEN_YIELDTR As Integer = &H7C
    ''' <summary>
    ''' EMF_LAST_TRC_SUBSCRIPTION at &amp;H7F is the last address of a 128-register header,
    ''' &amp;H0-&amp;H7F.
    ''' </summary>
    Public Const EMF_LAST_TRC_SUBSCRIPTION As Integer = &H7F
    'OK Trace Area
    Public Const EMF_OK_TRC_LAST_AREA_POINT As Integer = &H100
    ''' <summary>
    ''' In the OK trace file, pointer and flag sit at &amp;H100 and &amp;H101. They are followed by
    ''' EMF_OK_TRC_TIGHTENING_ID_MAX = 20 IDs of 2 registers from &amp;H102, 40 registers ending at
    ''' &amp;H129.
    ''' </summary>
    Public Const EMF_OK_TRC_FLAG As Integer = &H101
    Public Const EMF_OK_TRC_TIGHTENING_ID_MAX As Integer = &H14
    Public Const EMF_OK_TRC_TIGHTENING_ID_NUM As Integer = &H2
    Public Const EMF_OK_TRC1_TIGHTENING_ID As Integer = &H102
    ''' <summary>
    ''' 20 OK trace records, EMF_OK_TRC_NUM = &amp;H60 = 96 registers each by count, the first at
    ''' &amp;H200. Record 1 repeats the last-trace header shifted by &amp;H1FE. For example,
    ''' EMF_LAST_TRC_POINTER 2 becomes &amp;H200, MON_ANGLE &amp;HD becomes &amp;H20B, and
    ''' RUNDOWN_ANGLE &amp;H5F becomes &amp;H25D.
    ''' </summary>
    Public Const EMF_OK_TRC_MAX As Integer = &H14
    Public Const EMF_OK_TRC_NUM As Integer = &H60
    Public Const EMF_OK_TRC1_POINTER As Integer = &H200
    Public Const EMF_OK_TRC1_FLAG As Integer = &H201
    Public Const EMF_OK_TRC1_SAMPLE_TIME As Integer = &H202
    Public Const EMF_OK_TRC1_YEAR_MONTH As Integer = &H203
    Public Const EMF_OK_TRC1_DAY_HOUR As Integer = &H204
    Public Const EMF_OK_TRC1_MINUTE_SECOND As Integer = &H205
    Public Const EMF_OK_TRC1_JOB As Integer = &H206
    Public Const EMF_OK_TRC1_CHANNEL As Integer = &H207
    Public Const EMF_OK_TRC1_COUNTER As Integer = &H208
    Public Const EMF_OK_TRC1_START_TORQUE As Integer = &H209
    Public Const EMF_OK_TRC1_MON_TORQUE As Integer = &H20A
    Public Const EMF_OK_TRC1_MON_ANGLE As Integer = &H20B
    Public Const EMF_OK_TRC1_MON_TIME As Integer = &H20D
    Public Const EMF_OK_TRC1_PULSE_START_TORQUE As Integer = &H20F
    Public Const EMF_OK_TRC1_PULSE_START_ANGLE As Integer = &H210
    Public Const EMF_OK_TRC1_PULSE_START_TIME As Integer = &H212
    Public Const EMF_OK_TRC1_SEAT_TORQUE As Integer = &H214
    Public Const EMF_OK_TRC1_SEAT_ANGLE As Integer = &H215
    Public Const EMF_OK_TRC1_SEAT_TIME As Integer = &H217
    Public Const EMF_OK_TRC1_SEAT_PEAK_TORQUE As Integer = &H219
    Public Const EMF_OK_TRC1_SEAT_PEAK_ANGLE As Integer = &H21A
    Public Const EMF_OK_TRC1_SEAT_PEAK_TIME As Integer = &H21C
    Public Const EMF_OK_TRC1_ANGLE_START_TORQUE As Integer = &H21E
    Public Const EMF_OK_TRC1_ANGLE_START_ANGLE As Integer = &H21F
    Public Const EMF_OK_TRC1_ANGLE_START_TIME As Integer = &H221
    Public Const EMF_OK_TRC1_SNUG_TORQUE As Integer = &H223
    Public Const EMF_OK_TRC1_SNUG_ANGLE As Integer = &H224
    Public Const EMF_OK_TRC1_SNUG_TIME As Integer = &H226
    Public Const EMF_OK_TRC1_FINAL_TORQUE As Integer = &H228
    Public Const EMF_OK_TRC1_FINAL_ANGLE As Integer = &H229
    Public Const EMF_OK_TRC1_FINAL_TIME As Integer = &H22B
    Public Const EMF_OK_TRC1_FINAL_TORQUE_ANGLE As Integer = &H22D
    Public Const EMF_OK_TRC1_FINAL_TORQUE_TIME As Integer = &H22F
    Public Const EMF_OK_TRC1_PEAK_TORQUE As Integer = &H231
    Public Const EMF_OK_TRC1_PEAK_ANGLE As Integer = &H232
    Public Const EMF_OK_TRC1_PEAK_TIME As Integer = &H234
    Public Const EMF_OK_TRC1_TORQUE_RATE_1 As Integer = &H236
    Public Const EMF_OK_TRC1_TORQUE_RATE_2 As Integer = &H237
    Public Const EMF_OK_TRC1_BACK_RATE As Integer = &H238
    Public Const EMF_OK_TRC1_YIELD_ANGLE As Integer = &H239
    Public Const EMF_OK_TRC1_SECTION_CUR_MON As Integer = &H23B
    Public Const EMF_OK_TRC1_FINAL_CUR_MON As Integer = &H23C
    Public Const EMF_OK_TRC1_TOTAL_TIME As Integer = &H23D
    Public Const EMF_OK_TRC1_RESULT_BIT As Integer = &H23F
    Public Const EMF_OK_TRC1_TARGET_TORQUE As Integer = &H241
    Public Const EMF_OK_TRC1_LAST_TORQUE_MIN As Integer = &H242
    Public Const EMF_OK_TRC1_LAST_TORQUE_MAX As Integer = &H243
    Public Const EMF_OK_TRC1_PEAK_TORQUE_MIN As Integer = &H244
    Public Const EMF_OK_TRC1_PEAK_TORQUE_MAX As Integer = &H245
    Public Const EMF_OK_TRC1_TARGET_ANGLE As Integer = &H246
    Public Const EMF_OK_TRC1_FINAL_ANGLE_MIN As Integer = &H247
    Public Const EMF_OK_TRC1_FINAL_ANGLE_MAX As Integer = &H248
    Public Const EMF_OK_TRC1_PRE_SEAT_TRQ_TIME As Integer = &H249
    Public Const EMF_OK_TRC1_FINAL_TIME_MIN As Integer = &H24A
    Public Const EMF_OK_TRC1_FINAL_TIME_MAX As Integer = &H24B
    Public Const EMF_OK_TRC1_ID_NUMBER_LEN As Integer = &HD
    Public Const EMF_OK_TRC1_ID_NUMBER As Integer = &H24C
    Public Const EMF_OK_TRC1_JOB_STEP As Integer = &H259
    Public Const EMF_OK_TRC1_JOB_TOTAL_JUDGE As Integer = &H25A
    Public Const EMF_OK_TRC1_FASTENING_METHOD As Integer = &H25B
    Public Const EMF_OK_TRC1_START_POINT As Integer = &H25C
    Public Const EMF_OK_TRC1_RUNDOWN_ANGLE As Integer = &H25D
    ''' <summary>
    ''' The fields after rundown angle live in a second table at &amp;H1500, 48 (&amp;H30) registers
    ''' per record by count. Here the shift from the last-trace header is &amp;H1500 - &amp;H61. So
    ''' EMF_LAST_TRC_RESULT_BIT2 &amp;H61 becomes &amp;H1500 and EMF_LAST_TRC_Z_POSITION_DATA
    ''' &amp;H77 becomes &amp;H1516.
    ''' </summary>
    Public Const EMF_OK_TRC_NUM2 As Integer = &H30
    Public Const EMF_OK_TRC1_RESULT_BIT2 As Integer = &H1500
    Public Const EMF_OK_TRC1_SELF_TAP_PEAK_TRQ As Integer = &H1502
    Public Const EMF_OK_TRC1_SELF_TAP_PEAK_ANGLE As Integer = &H1503
    Public Const EMF_OK_TRC1_SELF_TAP_PEAK_TIME As Integer = &H1505
    Public Const EMF_OK_TRC1_COMPENSATE_TRQUE As Integer = &H1507
    Public Const EMF_OK_TRC1_SEAT_TRQUE_MIN As Integer = &H1508
    Public Const EMF_OK_TRC1_SEAT_TRQUE_MAX As Integer = &H1509
    Public Const EMF_OK_TRC1_ANGLE_START_TRQUE_MIN As Integer = &H150A
    Public Const EMF_OK_TRC1_ANGLE_START_TRQUE_MAX As Integer = &H150B
    Public Const EMF_OK_TRC1_F_MON_TORQUE As Integer = &H150C
    Public Const EMF_OK_TRC1_F_MON_ANGLE As Integer = &H150D
    Public Const EMF_OK_TRC1_F_MON_TIME As Integer = &H150F
    Public Const EMF_OK_TRC1_RESULT_BIT3 As Integer = &H1511
    Public Const EMF_OK_TRC1_MCH_NO As Integer = &H1513
    Public Const EMF_OK_TRC1_X_POSITION_DATA As Integer = &H1514
    Public Const EMF_OK_TRC1_Y_POSITION_DATA As Integer = &H1515
    Public Const EMF_OK_TRC1_Z_POSITION_DATA As Integer = &H1516
    Public Const EMF_OK_TRC1_SUBSCRIPTION As Integer = &H1517
    'NG Trace Area
    Public Const EMF_NG_TRC_LAST_AREA_POINT As Integer = &H2000
    ''' <summary>
    ''' The NG trace file has pointer and flag at &amp;H2000-&amp;H2001 and 10 IDs of 2 registers at
    ''' &amp;H2102-&amp;H2115. Its records from &amp;H2200 place each field at the OK record 1
    ''' address plus &amp;H2000. Its second table from &amp;H3000 places each field at the OK
    ''' second-table address plus &amp;H1B00; for example, &amp;H1516 becomes &amp;H3016.
    ''' </summary>
    Public Const EMF_NG_TRC_FLAG As Integer = &H2001
    Public Const EMF_NG_TRC_TIGHTENING_ID_MAX As Integer = &HA
    Public Const EMF_NG_TRC_TIGHTENING_ID_NUM As Integer = &H2
    Public Const EMF_NG_TRC1_TIGHTENING_ID As Integer = &H2102
    Public Const EMF_NG_TRC_MAX As Integer = &HA
    Public Const EMF_NG_TRC_NUM As Integer = &H60
    Public Const EMF_NG_TRC1_POINTER As Integer = &H2200
    Public Const EMF_NG_TRC1_FLAG As Integer = &H2201
    Public Const EMF_NG_TRC1_SAMPLE_TIME As Integer = &H2202
    Public Const EMF_NG_TRC1_YEAR_MONTH As Integer = &H2203
    Public Const EMF_NG_TRC1_DAY_HOUR As Integer = &H2204
    Public Const EMF_NG_TRC1_MINUTE_SECOND As Integer = &H2205
    Public Const EMF_NG_TRC1_JOB As Integer = &H2206
    Public Const EMF_NG_TRC1_CHANNEL As Integer = &H2207
    Public Const EMF_NG_TRC1_COUNTER As Integer = &H2208
    Public Const EMF_NG_TRC1_START_TORQUE As Integer = &H2209
    Public Const EMF_NG_TRC1_MON_TORQUE As Integer = &H220A
    Public Const EMF_NG_TRC1_MON_ANGLE As Integer = &H220B
    Public Const EMF_NG_TRC1_MON_TIME As Integer = &H220D
    Public Const EMF_NG_TRC1_PULSE_START_TORQUE As Integer = &H220F
    Public Const EMF_NG_TRC1_PULSE_START_ANGLE As Integer = &H2210
    Public Const EMF_NG_TRC1_PULSE_START_TIME As Integer = &H2212
    Public Const EMF_NG_TRC1_SEAT_TORQUE As Integer = &H2214
    Public Const EMF_NG_TRC1_SEAT_ANGLE As Integer = &H2215
    Public Const EMF_NG_TRC1_SEAT_TIME As Integer = &H2217
    Public Const EMF_NG_TRC1_SEAT_PEAK_TORQUE As Integer = &H2219
    Public Const EMF_NG_TRC1_SEAT_PEAK_ANGLE As Integer = &H221A
    Public Const EMF_NG_TRC1_SEAT_PEAK_TIME As Integer = &H221C
    Public Const EMF_NG_TRC1_ANGLE_START_TORQUE As Integer = &H221E
    Public Const EMF_NG_TRC1_ANGLE_START_ANGLE As Integer = &H221F
    Public Const EMF_NG_TRC1_ANGLE_START_TIME As Integer = &H2221
    Public Const EMF_NG_TRC1_SNUG_TORQUE As Integer = &H2223
    Public Const EMF_NG_TRC1_SNUG_ANGLE As Integer = &H2224
    Public Const EMF_NG_TRC1_SNUG_TIME As Integer = &H2226
    Public Const EMF_NG_TRC1_FINAL_TORQUE As Integer = &H2228
    Public Const EMF_NG_TRC1_FINAL_ANGLE As Integer = &H2229
    Public Const EMF_NG_TRC1_FINAL_TIME As Integer = &H222B
    Public Const EMF_NG_TRC1_FINAL_TORQUE_ANGLE As Integer = &H222D
    Public Const EMF_NG_TRC1_FINAL_TORQUE_TIME As Integer = &H222F
    Public Const EMF_NG_TRC1_PEAK_TORQUE As Integer = &H2231
    Public Const EMF_NG_TRC1_PEAK_ANGLE As Integer = &H2232
    Public Const EMF_NG_TRC1_PEAK_TIME As Integer = &H2234
    Public Const EMF_NG_TRC1_TORQUE_RATE_1 As Integer = &H2236
    Public Const EMF_NG_TRC1_TORQUE_RATE_2 As Integer = &H2237
    Public Const EMF_NG_TRC1_BACK_RATE As Integer = &H2238
    Public Const EMF_NG_TRC1_YIELD_ANGLE As Integer = &H2239
    Public Const EMF_NG_TRC1_SECTION_CUR_MON As Integer = &H223B
    Public Const EMF_NG_TRC1_FINAL_CUR_MON As Integer = &H223C
    Public Const EMF_NG_TRC1_TOTAL_TIME As Integer = &H223D
    Public Const EMF_NG_TRC1_RESULT_BIT As Integer = &H223F
    Public Const EMF_NG_TRC1_TARGET_TORQUE As Integer = &H2241
    Public Const EMF_NG_TRC1_LAST_TORQUE_MIN As Integer = &H2242
    Public Const EMF_NG_TRC1_LAST_TORQUE_MAX As Integer = &H2243
    Public Const EMF_NG_TRC1_PEAK_TORQUE_MIN As Integer = &H2244
    Public Const EMF_NG_TRC1_PEAK_TORQUE_MAX As Integer = &H2245
    Public Const EMF_NG_TRC1_TARGET_ANGLE As Integer = &H2246
    Public Const EMF_NG_TRC1_FINAL_ANGLE_MIN As Integer = &H2247
    Public Const EMF_NG_TRC1_FINAL_ANGLE_MAX As Integer = &H2248
    Public Const EMF_NG_TRC1_PRE_SEAT_TRQ_TIME As Integer = &H2249
    Public Const EMF_NG_TRC1_FINAL_TIME_MIN As Integer = &H224A
    Public Const EMF_NG_TRC1_FINAL_TIME_MAX As Integer = &H224B
    Public Const EMF_NG_TRC1_ID_NUMBER_LEN As Integer = &HD
    Public Const EMF_NG_TRC1_ID_NUMBER As Integer = &H224C
    Public Const EMF_NG_TRC1_JOB_STEP As Integer = &H2259
    Public Const EMF_NG_TRC1_JOB_TOTAL_JUDGE As Integer = &H225A
    Public Const EMF_NG_TRC1_FASTENING_METHOD As Integer = &H225B
    Public Const EMF_NG_TRC1_START_POINT As Integer = &H225C
    Public Const EMF_NG_TRC1_RUNDOWN_ANGLE As Integer = &H225D
    Public Const EMF_NG_TRC_NUM2 As Integer = &H30
    Public Const EMF_NG_TRC1_RESULT_BIT2 As Integer = &H3000
    Public Const EMF_NG_TRC1_SELF_TAP_PEAK_TRQ As Integer = &H3002
    Public Const EMF_NG_TRC1_SELF_TAP_PEAK_ANGLE As Integer = &H3003
    Public Const EMF_NG_TRC1_SELF_TAP_PEAK_TIME As Integer = &H3005
    Public Const EMF_NG_TRC1_COMPENSATE_TRQUE As Integer = &H3007
    Public Const EMF_NG_TRC1_SEAT_TRQUE_MIN As Integer = &H3008
    Public Const EMF_NG_TRC1_SEAT_TRQUE_MAX As Integer = &H3009
    Public Const EMF_NG_TRC1_ANGLE_START_TRQUE_MIN As Integer = &H300A
    Public Const EMF_NG_TRC1_ANGLE_START_TRQUE_MAX As Integer = &H300B
    Public Const EMF_NG_TRC1_F_MON_TORQUE As Integer = &H300C
    Public Const EMF_NG_TRC1_F_MON_ANGLE As Integer = &H300D
    Public Const EMF_NG_TRC1_F_MON_TIME As Integer = &H300F
    Public Const EMF_NG_TRC1_RESULT_BIT3 As Integer = &H3011
    Public Const EMF_NG_TRC1_MCH_NO As Integer = &H3013
    Public Const EMF_NG_TRC1_X_POSITION_DATA As Integer = &H3014
    Public Const EMF_NG_TRC1_Y_POSITION_DATA As Integer = &H3015
    Public Const EMF_NG_TRC1_Z_POSITION_DATA As Integer = &H3016
    Public Const EMF_NG_TRC1_SUBSCRIPTION As Integer = &H3017

    ''' <summary>
    ''' Trace curves: EMF_TRC_POINT_MAX = &amp;H1388 = 5000 points, using 1 register per torque
    ''' sample, 2 per angle sample and 1 per current sample.
    ''' </summary>
    Public Const EMF_TRC_POINT_MAX As Integer = &H1388
    Public Const EMF_TRQ_REG_NUM As Integer = &H1
    Public Const EMF_ANG_REG_NUM As Integer = &H2
    Public Const EMF_CRR_REG_NUM As Integer = &H1

    'Last Trace Area
    Public Const EMF_LAST_TRC_AREA As Integer = &H14

    ''' <summary>
    ''' Last-trace curve arrays: torque at &amp;H4000 for 5000 registers, then angle at &amp;H4000 +
    ''' 5000 for 5000 * 2 = 10000 registers. Current therefore starts at &amp;H4000 + 15000 =
    ''' &amp;H4000 + &amp;H3A98 and runs 5000 more, to &amp;H8E1F.
    ''' </summary>
    Public Const EMF_LAST_TRC_TRQ1 As Integer = (&H4000 + &H0)
    Public Const EMF_LAST_TRC_ANG1 As Integer = (&H4000 + &H1388)
    Public Const EMF_LAST_TRC_CUR1 As Integer = (&H4000 + &H3A98)

    'OK Trace Area
    Public Const EMF_OK_TRC_AREA_START As Integer = &H15
    'NG Trace Area
    Public Const EMF_NG_TRC_AREA_START As Integer = &H1F
    'OK/NG Trace
    Public Const EMF_TRC1_TRQ1 As Integer = &H0
    ''' <summary>
    ''' OK and NG trace files hold two traces each. Trace 1 has torque at 0 and angle from 5000
    ''' (&amp;H1388) through 14999; trace 2 starts at &amp;H4000, with angle at &amp;H4000 +
    ''' &amp;H1388 = &amp;H5388. At two per file, the 20 OK traces starting at file &amp;H15 = 21
    ''' fill files 21-30, ending where NG starts at &amp;H1F = 31. The 10 NG traces fill files
    ''' 31-35, and EMF_PLC_AREA = &amp;H24 = 36 comes next.
    ''' </summary>
    Public Const EMF_TRC1_ANG1 As Integer = &H1388
    Public Const EMF_TRC2_TRQ1 As Integer = &H4000
    Public Const EMF_TRC2_ANG1 As Integer = &H5388
    '
    'EMF PLC Area
    '
    Public Const EMF_PLC_AREA As Integer = &H24
    ''' <summary>
    ''' PLC calculation steps: EMF_PLC_CALC_STEP_MAX = &amp;HC8 = 200 steps, spaced
    ''' EMF_PLC_CALC_STEP_DATA_STEP = &amp;H20 = 32 registers apart by name, with up to &amp;H14 =
    ''' 20 data entries each. 200 * 32 = 6400 registers.
    ''' </summary>
    Public Const EMF_PLC_CALC_STEP_MAX As Integer = &HC8
    Public Const EMF_PLC_CALC_STEP_DATA_STEP As Integer = &H20
    Public Const EMF_PLC_CALC_STEP_DATA_MAX As Integer = &H14
    Public Const EMF_PLC_CALC_STEP_DATA As Integer = &H0
    '
    'EMF PLC Ladder Area
    '
    Public Const EMF_PLC_LADDER_AREA As Integer = &H25
    ''' <summary>
    ''' Ladder file &amp;H25 = 37: 16 timers at 0-&amp;HF, then 244 (&amp;HF4) comments of 32
    ''' registers from &amp;H10. That is 7808 registers ending at &amp;H1E8F, below the image at
    ''' &amp;H2000. 800 (&amp;H320) image entries of 40 (&amp;H28) registers make 32000 registers,
    ''' &amp;H2000-&amp;H9CFF.
    ''' </summary>
    Public Const EMF_PLC_LADDER_TIMER_MAX As Integer = &H10
    Public Const EMF_PLC_LADDER_TIMER As Integer = &H0
    Public Const EMF_PLC_LADDER_COMMENT_MAX As Integer = &HF4
    Public Const EMF_PLC_LADDER_COMMENT_NUM As Integer = &H20
    Public Const EMF_PLC_LADDER_COMMENT As Integer = &H10
    Public Const EMF_PLC_LADDER_IMAGE_MAX As Integer = &H320
    Public Const EMF_PLC_LADDER_IMAGE_NUM As Integer = &H28
    Public Const EMF_PLC_LADDER_IMAGE As Integer = &H2000
    '
    'CH038 Easy Pulse Output Area
    '
    Public Const EMF_CH38_EASY_PULSE_NUM As Integer = &H4
    ''' <summary>
    ''' EMF_CH38_EASY_PULSE_NUM = 4 and EMF_CH38_EASY_PULSE_STEP = 8 are counts. The named addresses
    ''' run &amp;H9B70-&amp;H9B74, with EMF_CH38_EASY_PULSE_OUTPUT_MAX at &amp;H9E87.
    ''' </summary>
    Public Const EMF_CH38_EASY_PULSE_STEP As Integer = &H8
    Public Const EMF_CH38_EASY_PULSE_MODE As Integer = &H9B70
    Public Const EMF_CH38_EASY_PULSE_SOCKET_LENGTH As Integer = &H9B71
    Public Const EMF_CH38_EASY_PULSE_JOINT As Integer = &H9B72
    Public Const EMF_CH38_EASY_PULSE_OUTPUT_ADJUST As Integer = &H9B73
    Public Const EMF_CH38_EASY_PULSE_END_POINT As Integer = &H9B74
    Public Const EMF_CH38_EASY_PULSE_OUTPUT_MAX As Integer = &H9E87
    '
    'Trace Fastening Monitor Area
    '
    Public Const EMF_TRACE_FASTENING_MONI_AREA As Integer = &H25
    ''' <summary>
    ''' EMF_TRACE_FASTENING_MONI_AREA has the same file number, &amp;H25, as EMF_PLC_LADDER_AREA.
    ''' Its settings start at &amp;H9F00, above the end of the ladder image at &amp;H9CFF. The
    ''' colour registers &amp;H9F10-&amp;H9F1B are consecutive, and the 6-register bit map at
    ''' &amp;H9F01 ends at &amp;H9F06.
    ''' </summary>
    Public Const EMF_TRACE_FASTENING_MONI_DISPLAY_BIT_MAP As Integer = &H9F00
    Public Const EMF_TRACE_FASTENING_MONI_EOR_DATA_BIT_MAP_LEN As Integer = &H6
    Public Const EMF_TRACE_FASTENING_MONI_EOR_DATA_BIT_MAP As Integer = &H9F01
    Public Const EMF_TRACE_FASTENING_MONI_NOT_FASTEN_COLOR As Integer = &H9F10
    Public Const EMF_TRACE_FASTENING_MONI_NEXT_FASTEN_COLOR As Integer = &H9F11
    Public Const EMF_TRACE_FASTENING_MONI_FASTENING_COLOR As Integer = &H9F12
    Public Const EMF_TRACE_FASTENING_MONI_LOOSING_COLOR As Integer = &H9F13
    Public Const EMF_TRACE_FASTENING_MONI_SYS_ERROR_COLOR As Integer = &H9F14
    Public Const EMF_TRACE_FASTENING_MONI_RESET_COLOR As Integer = &H9F15
    Public Const EMF_TRACE_FASTENING_MONI_OK_COLOR As Integer = &H9F16
    Public Const EMF_TRACE_FASTENING_MONI_NG_COLOR As Integer = &H9F17
    Public Const EMF_TRACE_FASTENING_MONI_JOB_OK_COLOR As Integer = &H9F18
    Public Const EMF_TRACE_FASTENING_MONI_JOB_NG_COLOR As Integer = &H9F19
    Public Const EMF_TRACE_FASTENING_MONI_NX_OK_COLOR As Integer = &H9F1A
    Public Const EMF_TRACE_FASTENING_MONI_NX_NG_COLOR As Integer = &H9F1B
    Public Const EMF_TRACE_FASTENING_MONI_SUBSCRIPTION1 As Integer = &H9FFF
    ''' <summary>
    ''' Panels: EMF_TRACE_FASTENING_MONI_PANEL_MAX = 3, each EMF_TRACE_FASTENING_MONI_PANEL_DATA_LEN
    ''' = &amp;H730 registers long. Panel 1 has a &amp;H100-register header at &amp;HA000 and 99
    ''' positions of 16 registers from &amp;HA100. 99 * 16 = 1584 = &amp;H630, and &amp;HA100 +
    ''' &amp;H630 = &amp;HA730 = &amp;HA000 + &amp;H730, exactly one panel length. With that stride,
    ''' panel 3 starts at &amp;HA000 + 2 * &amp;H730 = &amp;HAE60.
    ''' </summary>
    Public Const EMF_TRACE_FASTENING_MONI_PANEL_MAX As Integer = &H3
    Public Const EMF_TRACE_FASTENING_MONI_PANEL_DATA_LEN As Integer = &H730
    Public Const EMF_TRACE_FASTENING_MONI_POS_MAX As Integer = &H63
    Public Const EMF_TRACE_FASTENING_MONI_POS_DATA_LEN As Integer = &H10
    ''' <summary>
    ''' Header fields pack back to back: name in 13 registers at &amp;HA000, image path in 128
    ''' (&amp;H80) at &amp;HA020-&amp;HA09F, then single registers at &amp;HA0A0-&amp;HA0A6. A
    ''' 7-register position bit map follows at &amp;HA0A7-&amp;HA0AD; 7 * 16 = 112 bits, enough for
    ''' the 99 positions.
    ''' </summary>
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_NAME_LEN As Integer = &HD
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_NAME As Integer = &HA000
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_IMAGE_PATH_LEN As Integer = &H80
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_IMAGE_PATH As Integer = &HA020
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_IMAGE_POS_X As Integer = &HA0A0
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_IMAGE_POS_Y As Integer = &HA0A1
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_IMAGE_SIZE_WIDTH As Integer = &HA0A2
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_IMAGE_SIZE_HEIGHT As Integer = &HA0A3
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_JOB_JUDGE_POS_X As Integer = &HA0A4
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_JOB_JUDGE_POS_Y As Integer = &HA0A5
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_ASSIGN_JOB_NO As Integer = &HA0A6
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_ASSIGN_POS_BIT_MAP_LEN As Integer = &H7
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_ASSIGN_POS_BIT_MAP1 As Integer = &HA0A7
    ''' <summary>
    ''' Position 1's fields are the first five of its 16 registers. Position n would start at
    ''' &amp;HA100 + (n - 1) * 16.
    ''' </summary>
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_POS1_POS_X As Integer = &HA100
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_POS1_POS_Y As Integer = &HA101
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_POS1_EOR_POS_X As Integer = &HA102
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_POS1_EOR_POS_Y As Integer = &HA103
    Public Const EMF_TRACE_FASTENING_MONI_PANEL1_POS1_ASSIGN_JOB_AND_STEP As Integer = &HA104
    '
    'Statistics Area
    '
    Public Const EMF_STAT_AREA As Integer = &H26
    ''' <summary>
    ''' Statistics file &amp;H26 = 38 keeps per-channel info, EMF_STAT_INFO_NUM = 32 registers by
    ''' count. Torque figures sit at &amp;H800-&amp;H80A and angle figures at &amp;H810-&amp;H81A,
    ''' 16 registers after the torque group. For 99 channels of 32 registers, 3168 = &amp;HC60
    ''' registers would end at &amp;H145F, below the pointer and flag at &amp;H1500-&amp;H1501.
    ''' </summary>
    Public Const EMF_STAT_CH_MAX As Integer = &H63
    Public Const EMF_STAT_JUDGE As Integer = &H0
    Public Const EMF_STAT_PARAM_NUM As Integer = &H10
    Public Const EMF_STAT_SELECT As Integer = &HD0
    Public Const EMF_STAT_TREND_MONITOR As Integer = &HD1
    Public Const EMF_STAT_SUBGROUP_SIZE As Integer = &HD2
    Public Const EMF_STAT_SAMPLE_SIZE As Integer = &HD3
    Public Const EMF_STAT_INFO_NUM As Integer = &H20
    Public Const EMF_STAT_TRQ_X As Integer = &H800
    Public Const EMF_STAT_TRQ_R As Integer = &H801
    Public Const EMF_STAT_TRQ_X_UCL As Integer = &H802
    Public Const EMF_STAT_TRQ_X_LCL As Integer = &H803
    Public Const EMF_STAT_TRQ_R_UCL As Integer = &H804
    Public Const EMF_STAT_TRQ_R_LCL As Integer = &H805
    Public Const EMF_STAT_TRQ_SIGMA As Integer = &H806
    Public Const EMF_STAT_TRQ_CP As Integer = &H807
    Public Const EMF_STAT_TRQ_CPK As Integer = &H808
    Public Const EMF_STAT_TRQ_USL As Integer = &H809
    Public Const EMF_STAT_TRQ_LSL As Integer = &H80A
    Public Const EMF_STAT_ANG_X As Integer = &H810
    Public Const EMF_STAT_ANG_R As Integer = &H811
    Public Const EMF_STAT_ANG_X_UCL As Integer = &H812
    Public Const EMF_STAT_ANG_X_LCL As Integer = &H813
    Public Const EMF_STAT_ANG_R_UCL As Integer = &H814
    Public Const EMF_STAT_ANG_R_LCL As Integer = &H815
    Public Const EMF_STAT_ANG_SIGMA As Integer = &H816
    Public Const EMF_STAT_ANG_CP As Integer = &H817
    Public Const EMF_STAT_ANG_CPK As Integer = &H818
    Public Const EMF_STAT_ANG_USL As Integer = &H819
    Public Const EMF_STAT_ANG_LSL As Integer = &H81A
    Public Const EMF_STAT_PNT_FLG_NUM As Integer = &H2
    Public Const EMF_STAT_POINTER As Integer = &H1500
    Public Const EMF_STAT_FLAG As Integer = &H1501
    ''' <summary>
    ''' Sample files start at &amp;H27 = 39, eight of them (files 39-46). Each covers
    ''' EMF_STAT_SAMP_CH_NUM_OF_FILE = 8 channels, with EMF_STAT_SAMP_DATA_NUM = &amp;H3E8 = 1000
    ''' samples. Each sample record uses the seven offsets 0-6 below: date and time in 0-2, then X
    ''' and R values for torque and angle.
    ''' </summary>
    Public Const EMF_STAT_SAMP_AREA_START As Integer = &H27
    Public Const EMF_STAT_SAMP_AREA_NUM As Integer = &H8
    Public Const EMF_STAT_SAMP_DATA_NUM As Integer = &H3E8
    Public Const EMF_STAT_SAMP_CH_NUM_OF_FILE As Integer = &H8
    Public Const EMF_STAT_DATE_YEAR_MONTH As Integer = &H0
    Public Const EMF_STAT_DATE_DAY_HOUR As Integer = &H1
    Public Const EMF_STAT_DATE_MINUTE_SECOND As Integer = &H2
    Public Const EMF_STAT_X_TRQ As Integer = &H3
    Public Const EMF_STAT_R_TRQ As Integer = &H4
    Public Const EMF_STAT_X_ANG As Integer = &H5
    Public Const EMF_STAT_R_ANG As Integer = &H6
    '
    'SHAN
    '
    Public Const EMF_SHAN_AREA_START As Integer = &H45
    ''' <summary>
    ''' SHAN file &amp;H45 = 69: four channel selects at 0-3, sample time at 4, trigger at 5,
    ''' counter and pointer at &amp;H100-&amp;H101. Data starts at &amp;H1000 with &amp;H3000 as
    ''' bound, and EMF_SHAN_DATA_MAX = &amp;H2710 = 10000.
    ''' </summary>
    Public Const EMF_SHAN_CH_NUM As Integer = &H4
    Public Const EMF_SHAN_CH_SELECT As Integer = &H0
    Public Const EMF_SHAN_SAMP_TIME As Integer = &H4
    Public Const EMF_SHAN_SAMP_TRIG As Integer = &H5
    Public Const EMF_SHAN_SAMP_COUNTER As Integer = &H100
    Public Const EMF_SHAN_SAMP_POINTER As Integer = &H101
    Public Const EMF_SHAN_DATA_MAX As Integer = &H2710
    Public Const EMF_SHAN_DATA_AREA_START As Integer = &H1000
    Public Const EMF_SHAN_DATA_AREA_BOUND As Integer = &H3000
    '
    'SOCKET TRAY
    '
    Public Const EMF_SOCKET_TRAY_AREA_START As Integer = &H4F
    ''' <summary>
    ''' Socket tray file &amp;H4F = 79. Each table has a count and a larger reserved range: 48
    ''' channels in 0-&amp;H3F (64 slots), 99 sockets in &amp;H40-&amp;HBF (128 slots), and 48
    ''' position selects in &amp;HC0-&amp;HFF (64 slots).
    ''' </summary>
    Public Const EMF_CHANNEL_TBL_NUM As Integer = &H30
    Public Const EMF_CHANNEL_TBL_START As Integer = &H0
    Public Const EMF_CHANNEL_TBL_RESERVE_END As Integer = &H3F
    Public Const EMF_SOCKET_TBL_NUM As Integer = &H63
    Public Const EMF_SOCKET_TBL_START As Integer = &H40
    Public Const EMF_SOCKET_TBL_RESERVE_END As Integer = &HBF
    Public Const EMF_SOCKET_POS_SELECT_TBL_NUM As Integer = &H30
    Public Const EMF_SOCKET_POS_SELECT_TBL As Integer = &HC0
    Public Const EMF_SOCEKT_POS_SELECT_TBL_RESERVE_END As Integer = &HFF
    ''' <summary>
    ''' 48 socket names of 16 registers make 768 = &amp;H300 registers, &amp;H100-&amp;H3FF, inside
    ''' the reserved range that ends at &amp;H4FF.
    ''' </summary>
    Public Const EMF_SOCKET_NAME_NUM As Integer = &H30
    Public Const EMF_SOCKET_NAME_LEN As Integer = &H10
    Public Const EMF_SOCKET_NAME_START As Integer = &H100
    Public Const EMF_SOCEKT_NAME_RESERVE_END As Integer = &H4FF

    ''' <summary>
    ''' Creates the master and puts the given register set into slot 0, which becomes the current
    ''' slot. dbgForm goes straight to the modMbMaster constructor. The port kind stays 0 here, so
    ''' OpenPort needs a PortKind above 0 unless the other constructor was used.
    ''' </summary>
    Public Sub New(ByVal data As modMbRegister, Optional ByVal dbgForm As Boolean = False)
        MyBase.New()

        pRegHndlIdx = 0
        pMbData(pRegHndlIdx) = data
        pMbMaster = New modMbMaster(dbgForm)

    End Sub

    ''' <summary>
    ''' Does what the two-argument constructor does, then records the port kind for later OpenPort
    ''' calls that pass 0. VB requires the Me.New call to be the first statement, so the slot and
    ''' master exist before the kind is stored.
    ''' </summary>
    Public Sub New(ByVal data As modMbRegister,
                   ByVal kind As Integer,
                   Optional ByVal dbgForm As Boolean = False)

        Me.New(data, dbgForm)

        pPortKind = kind

    End Sub

    ''' <summary>
    ''' Stores a register set in slot ID - 1 and makes that slot current, so valid IDs are 1 to 31.
    ''' ID 0, or 32 and above, raises IndexOutOfRangeException when the array is indexed. By then
    ''' pRegHndlIdx has already been changed to the bad index.
    ''' </summary>
    Public Sub SetMbRegisterByID(ByVal ID As Integer,
                                 ByVal data As modMbRegister)

        pRegHndlIdx = ID - 1
        pMbData(pRegHndlIdx) = data

    End Sub

    ''' <summary>
    ''' Serial settings are passed as strings to modMbMaster.SetSerPortParam exactly as given. Any
    ''' parsing or checking happens in the master. Dtr and Rts default to False.
    ''' </summary>
    Public Sub SetSerPortParam(ByVal PortName As String,
                               ByVal BaudRate As String,
                               ByVal Parity As String,
                               ByVal DataBits As String,
                               ByVal StopBits As String,
                               Optional ByVal Dtr As Boolean = False,
                               Optional ByVal Rts As Boolean = False)

        pMbMaster.SetSerPortParam(PortName,
                                  BaudRate,
                                  Parity,
                                  DataBits,
                                  StopBits,
                                  Dtr,
                                  Rts)

    End Sub

    ''' <summary>
    ''' Forwards address, port and BasePort to the master unchanged. BasePort defaults to 6565 when
    ''' omitted.
    ''' </summary>
    Public Sub SetTcpPortParam(ByVal IPAddr As String,
                               ByVal PortNo As String,
                               Optional ByVal BasePort As Integer = 6565)

        pMbMaster.SetTcpPortParam(IPAddr, PortNo, BasePort)

    End Sub

    ''' <summary>
    ''' Opens the port through the master and returns its result; in FileSystemMode it returns True
    ''' without opening anything. A PortKind above 0 replaces the stored kind, while 0 or less keeps
    ''' it, so OpenPort() after New(data, kind) opens that kind.
    ''' </summary>
    Public Function OpenPort(Optional ByVal PortKind As Integer = 0,
                             Optional ByVal asciiMode As Boolean = False) As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        If PortKind > 0 Then
            pPortKind = PortKind
        End If

        OpenPort = pMbMaster.OpenPort(pPortKind)
        ' Set after the open call, so the mode applies to the frames that follow. A failed open
        ' still leaves AsciiMode at the requested value.
        pMbMaster.AsciiMode = asciiMode

    End Function

    ''' <summary>
    ''' Closes the master's port and resets AsciiMode to False, so the next OpenPort starts from
    ''' False unless told otherwise. The whole method is skipped in FileSystemMode.
    ''' </summary>
    Public Sub ClosePort()

        If pFileSystemMode = True Then
            Exit Sub
        End If

        pMbMaster.ClosePort()
        pMbMaster.AsciiMode = False

    End Sub

    ''' <summary>
    ''' Forwards to the master with no FileSystemMode check, so it reaches the master in every mode.
    ''' IsAbortComLoop reads the master's flag back the same way.
    ''' </summary>
    Public Sub AbortComLoop()

        pMbMaster.AbortComLoop()

    End Sub

    Public Function IsAbortComLoop() As Boolean

        IsAbortComLoop = pMbMaster.IsAbortComLoop

    End Function

    ''' <summary>
    ''' Returns a cached register set and, as a side effect, makes it the current slot for every
    ''' later call. id 1 to 31 map to indexes 0 to 30, and id 0 is used as index 0, the same slot as
    ''' id 1. A negative id, or one above 31, raises IndexOutOfRangeException after pRegHndlIdx has
    ''' already been set to it.
    ''' </summary>
    Public Function GetMbRegister(Optional ByVal id As Integer = 1) As modMbRegister

        ' IIf evaluates both branches and returns Object, which is converted back to Integer on
        ' assignment. With id = 3, the slot becomes 2.
        pRegHndlIdx = IIf(id > 0, id - 1, id)
        GetMbRegister = pMbData(pRegHndlIdx)

    End Function

    ''' <summary>
    ''' Reads one coil into a two-byte buffer and reduces it to 1 or 0. Any nonzero result from
    ''' modMbUtils.ByteHiLoToULong over Coil(0) and Coil(1) counts as 1. Returns -1 when the master
    ''' reports failure, leaving the cache unchanged. In FileSystemMode it returns 0, the same value
    ''' an off coil gives.
    ''' </summary>
    Public Function ReadCoilSingle(ByVal ID As Integer, ByVal Addr As Integer) As Integer

        Dim Coil(1) As Byte
        Dim resp As Boolean
        Dim Sts As Integer = -1

        If pFileSystemMode = True Then
            Return 0
        End If

        ' Asks for exactly one coil. The literal 0 goes where the multi-coil overloads pass their
        ' cnt variable.
        resp = pMbMaster.ReadCoilStatus(ID, Addr, 1, Coil, 0)

        If resp = True Then
            If modMbUtils.ByteHiLoToULong(Coil(0), Coil(1)) > 0 Then
                Sts = 1
            Else
                Sts = 0
            End If

            ' Only a successful read updates the cached coil, and it stores the 0/1 result rather
            ' than the raw bytes.
            pMbData(pRegHndlIdx).Coil(Addr).Value = Sts

        End If

        Return Sts

    End Function

    ''' <summary>
    ''' Reads Num coils into the caller's buffer from Coil(Offset), one byte per coil. It then
    ''' copies the cnt values the master reports into the cache from Addr onward. Offset counts
    ''' bytes here, unlike the register methods, which double it. The return is cnt, not the
    ''' master's success flag, so 0 means nothing was copied; FileSystemMode returns Num and touches
    ''' nothing.
    ''' </summary>
    Public Function ReadCoilMulti(ByVal ID As Integer,
                                  ByVal Addr As Integer,
                                  ByVal Num As Integer,
                                  ByRef Coil() As Byte,
                                  Optional ByVal Offset As Integer = 0) As Integer

        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadCoilStatus(ID, Addr, Num, Coil, cnt, Offset)

        ' Only the first cnt coils are cached, so a short reply leaves later cache entries with
        ' their previous values.
        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).Coil(Addr + i).Value = Coil(Offset + i)
            Next
        End If

        ReadCoilMulti = cnt

    End Function

    ''' <summary>
    ''' Same as the buffered overload, but with its own buffer. Coil(Num) gives Num + 1 bytes, one
    ''' more than needed, and the values reach the caller only through pMbData(...).Coil.
    ''' </summary>
    Public Function ReadCoilMulti(ByVal ID As Integer,
                                  ByVal Addr As Integer,
                                  ByVal Num As Integer) As Integer

        Dim Coil(Num) As Byte
        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadCoilStatus(ID, Addr, Num, Coil, cnt)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).Coil(Addr + i).Value = Coil(i)
            Next
        End If

        ReadCoilMulti = cnt

    End Function

    ''' <summary>
    ''' Stores OnOff in the cached coil first, then sends it with ForceSingleCoil and returns the
    ''' master's result. Because the cache is set before sending, a failed write still leaves the
    ''' cache showing the new value. OnOff passes through a Byte, so values outside 0-255 raise
    ''' OverflowException at the assignment; COIL_ON and COIL_OFF fit.
    ''' </summary>
    Public Function WriteCoilSingle(ByVal ID As Integer,
                                    ByVal Addr As Integer,
                                    ByVal OnOff As Integer) As Boolean

        Dim Coil(1) As Byte
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        Coil(0) = OnOff
        pMbData(pRegHndlIdx).Coil(Addr).Value = Coil(0)

        resp = pMbMaster.ForceSingleCoil(ID, Addr, Coil(0))

        Return resp

    End Function

    ''' <summary>
    ''' Sends the value already cached for Addr and does not change the cache. A caller can set
    ''' pMbData(...).Coil(Addr).Value directly and then push it with this overload.
    ''' </summary>
    Public Function WriteCoilSingle(ByVal ID As Integer,
                                    ByVal Addr As Integer) As Boolean

        Dim Coil(1) As Byte
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        Coil(0) = pMbData(pRegHndlIdx).Coil(Addr).Value

        resp = pMbMaster.ForceSingleCoil(ID, Addr, Coil(0))

        Return resp

    End Function


    ''' <summary>
    ''' Copies Num bytes from Coil(Offset) into the cached coils from Addr, then sends the same
    ''' buffer slice with ForceMultipleCoils. The buffer must hold at least Offset + Num bytes;
    ''' otherwise the copy loop raises IndexOutOfRangeException partway through and nothing is sent.
    ''' The cache is updated even if the send then fails.
    ''' </summary>
    Public Function WriteCoilMulti(ByVal ID As Integer,
                                   ByVal Addr As Integer,
                                   ByVal Num As Integer,
                                   ByRef Coil() As Byte,
                                   Optional ByVal Offset As Integer = 0) As Boolean

        Dim i As Integer
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        For i = 0 To Num - 1
            pMbData(pRegHndlIdx).Coil(Addr + i).Value = Coil(Offset + i)
        Next

        resp = pMbMaster.ForceMultipleCoils(ID, Addr, Num, Coil, Offset)

        Return resp

    End Function

    ''' <summary>
    ''' Builds a buffer of Num + 1 bytes from the cached coils Addr to Addr + Num - 1 and sends the
    ''' first Num of them. This is the flush counterpart of the buffered overload.
    ''' </summary>
    Public Function WriteCoilMulti(ByVal ID As Integer,
                                   ByVal Addr As Integer,
                                   ByVal Num As Integer) As Boolean

        Dim Coil(Num) As Byte
        Dim i As Integer
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        For i = 0 To Num - 1
            Coil(i) = pMbData(pRegHndlIdx).Coil(Addr + i).Value
        Next

        resp = pMbMaster.ForceMultipleCoils(ID, Addr, Num, Coil)

        Return resp

    End Function

    ''' <summary>
    ''' Discrete inputs follow the coil read pattern: one byte per input in Status from Offset, the
    ''' first cnt copied into the ISts cache, and cnt returned. FileSystemMode returns Num and
    ''' touches nothing.
    ''' </summary>
    Public Function ReadInputStsMulti(ByVal ID As Integer,
                                      ByVal Addr As Integer,
                                      ByVal Num As Integer,
                                      ByRef Status() As Byte,
                                      Optional ByVal Offset As Integer = 0) As Integer

        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadInputStatus(ID, Addr, Num, Status, cnt, Offset)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).ISts(Addr + i).Value = Status(Offset + i)
            Next
        End If

        ReadInputStsMulti = cnt

    End Function

    ''' <summary>
    ''' Unbuffered form: uses a private buffer of Num + 1 bytes, and the results are available only
    ''' through the ISts cache.
    ''' </summary>
    Public Function ReadInputStsMulti(ByVal ID As Integer,
                                      ByVal Addr As Integer,
                                      ByVal Num As Integer) As Integer

        Dim Status(Num) As Byte
        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadInputStatus(ID, Addr, Num, Status, cnt)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).ISts(Addr + i).Value = Status(i)
            Next
        End If

        ReadInputStsMulti = cnt

    End Function

    ''' <summary>
    ''' Registers travel as two bytes each, high byte first. Offset counts registers, so register i
    ''' of the reply is at bytes Offset * 2 + i * 2 and the byte after it; with Offset = 3 and i =
    ''' 1, the pair is Input(8) and Input(9). The buffer must therefore hold (Offset + Num) * 2
    ''' bytes. The master's cnt is both the number cached and the return value.
    ''' </summary>
    Public Function ReadInputRegMulti(ByVal ID As Integer,
                                      ByVal Addr As Integer,
                                      ByVal Num As Integer,
                                      ByRef Input() As Byte,
                                      Optional ByVal Offset As Integer = 0) As Integer

        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadInputRegister(ID, Addr, Num, Input, cnt, Offset)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).IReg(Addr + i).HiByte = Input(Offset * 2 + i * 2)
                pMbData(pRegHndlIdx).IReg(Addr + i).LoByte = Input(Offset * 2 + i * 2 + 1)
            Next
        End If

        ReadInputRegMulti = cnt

    End Function

    ''' <summary>
    ''' Uses its own buffer of Num * 2 + 1 bytes, since VB's upper-bound sizing adds one. The values
    ''' stay only in the IReg cache, ready for ConvIRegToSLong, ConvIRegToULong or direct reads.
    ''' </summary>
    Public Function ReadInputRegMulti(ByVal ID As Integer,
                                      ByVal Addr As Integer,
                                      ByVal Num As Integer) As Integer

        Dim Input(Num * 2) As Byte
        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadInputRegister(ID, Addr, Num, Input, cnt)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).IReg(Addr + i).HiByte = Input(i * 2)
                pMbData(pRegHndlIdx).IReg(Addr + i).LoByte = Input(i * 2 + 1)
            Next
        End If

        ReadInputRegMulti = cnt

    End Function

    ''' <summary>
    ''' Splits a signed 32-bit value into two cached input registers, high word at Addr and low word
    ''' at Addr + 1, without sending anything. Negative values are stored as 32-bit two's
    ''' complement: -1 becomes FFFF FFFF and -65536 becomes FFFF 0000.
    ''' </summary>
    Public Sub ConvLongToIReg(ByVal ID As Integer,
                                  ByVal Addr As Integer,
                                  ByVal value As Long)

        ' For negative input, adding 1 and negating gives m = -value - 1, the bitwise complement
        ' of the two's-complement form. XOR with &HFFFF then flips each 16-bit half back. Example,
        ' -65536: m = 65535, so high = (65535 \ 65536) Xor &HFFFF = &HFFFF and low = &HFFFF Xor
        ' &HFFFF = 0.
        If value < 0 Then
            value = value + 1
            value = value * -1
            ' The mask keeps 31 bits. For -2147483648, m = &H7FFFFFFF, so the high word is &H7FFF
            ' Xor &HFFFF = &H8000 and the low word is 0, giving 8000 0000.
            pMbData(pRegHndlIdx).IReg(Addr).Value = (((value And &H7FFFFFFF) \ &H10000) Xor &HFFFF)
            pMbData(pRegHndlIdx).IReg(Addr + 1).Value = ((value And &HFFFF) Xor &HFFFF)
            pMbData(pRegHndlIdx).IReg(Addr).Value = (pMbData(pRegHndlIdx).IReg(Addr).Value Or &H8000)
        Else
            ' Non-negative path, example 70000 = &H11170. (&H11170 And &HFFFF0000) / &H10000 = 1
            ' goes to Addr, and &H1170 = 4464 goes to Addr + 1; 1 * 65536 + 4464 = 70000 again.
            ' The / is floating division, exact here because the masked value is a multiple of
            ' 65536.
            pMbData(pRegHndlIdx).IReg(Addr).Value = ((value And &HFFFF0000) / &H10000)
            pMbData(pRegHndlIdx).IReg(Addr + 1).Value = (value And &HFFFF)
        End If

    End Sub

    ''' <summary>
    ''' Encodes the string as Shift_JIS and packs two bytes per register, first byte in the high
    ''' half, into regNum cached registers from Addr. Each register is zeroed first, so shorter text
    ''' is padded with zero bytes and longer text is cut at regNum * 2 bytes. Example: "ABC" with
    ''' regNum 3 gives registers &amp;H4142, &amp;H4300 and &amp;H0000. A double-byte character can
    ''' end up split across two registers, or cut in half at the limit.
    ''' </summary>
    Public Sub ConvStrToIReg(ByVal ID As Integer,
                                 ByVal Addr As Integer,
                                 ByVal regNum As Integer,
                                 ByVal data As String)

        Dim readData() As Byte
        Dim orgcode As Encoding
        Dim i As Integer

        orgcode = Encoding.GetEncoding("Shift_JIS")
        readData = orgcode.GetBytes(data)

        For i = 0 To regNum - 1
            pMbData(pRegHndlIdx).IReg(Addr + i).Value = 0
            ' The two separate length checks let the last register take only a high byte when the
            ' byte count is odd. Its low byte then stays 0 from the reset just above.
            If i * 2 < readData.Length Then
                pMbData(pRegHndlIdx).IReg(Addr + i).HiByte = readData(i * 2)
            End If
            If i * 2 + 1 < readData.Length Then
                pMbData(pRegHndlIdx).IReg(Addr + i).LoByte = readData(i * 2 + 1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds a signed 32-bit value from the cached pair Addr (high) and Addr + 1 (low), the
    ''' reverse of ConvLongToIReg. A negative SValue in the high register selects the complement
    ''' path. There, the complemented high word with bit 15 dropped, times 65536, plus the
    ''' complemented low word gives m, and the result is -m - 1. The &amp;H10000L literal keeps the
    ''' multiplication in Long.
    ''' </summary>
    Public Function ConvIRegToSLong(ByVal ID As Integer,
                                    ByVal Addr As Integer) As Long

        Dim tmpLong As Long

        If pMbData(pRegHndlIdx).IReg(Addr).SValue < 0 Then
            tmpLong = (((Not pMbData(pRegHndlIdx).IReg(Addr).Value) And &H7FFF) * &H10000L)
            tmpLong = tmpLong + (Not pMbData(pRegHndlIdx).IReg(Addr + 1).Value)
            tmpLong = tmpLong * -1
            tmpLong = tmpLong - 1
        Else
            ' Positive path: high 1 and low 4464 give 1 * 65536 + 4464 = 70000.
            tmpLong = (pMbData(pRegHndlIdx).IReg(Addr).Value * &H10000L)
            tmpLong = tmpLong + pMbData(pRegHndlIdx).IReg(Addr + 1).Value
        End If

        ConvIRegToSLong = tmpLong

    End Function

    ''' <summary>
    ''' Unsigned view of the same pair: high * 65536 + low, with no sign test. FFFF FFFF gives 65535
    ''' * 65536 + 65535 = 4294967295. The Long literal &amp;H10000L makes the product Long, so high
    ''' words up to 65535 multiply past the Integer range without overflow.
    ''' </summary>
    Public Function ConvIRegToULong(ByVal ID As Integer,
                                    ByVal Addr As Integer) As Long
        Dim tmpLong As Long
        tmpLong = (pMbData(pRegHndlIdx).IReg(Addr).Value * &H10000L)
        tmpLong = tmpLong + pMbData(pRegHndlIdx).IReg(Addr + 1).Value
        ConvIRegToULong = tmpLong
    End Function

    ''' <summary>
    ''' Holding-register read with the same layout as ReadInputRegMulti: two bytes per register,
    ''' Offset counted in registers, results cached into HReg. Returns the master's cnt, or Num in
    ''' FileSystemMode.
    ''' </summary>
    Public Function ReadHoldingRegMulti(ByVal ID As Integer,
                                        ByVal Addr As Integer,
                                        ByVal Num As Integer,
                                        ByRef Hold() As Byte,
                                        Optional ByVal Offset As Integer = 0) As Integer

        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadHoldingRegister(ID, Addr, Num, Hold, cnt, Offset)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).HReg(Addr + i).HiByte = Hold(Offset * 2 + i * 2)
                pMbData(pRegHndlIdx).HReg(Addr + i).LoByte = Hold(Offset * 2 + i * 2 + 1)
            Next
        End If

        ReadHoldingRegMulti = cnt

    End Function

    ''' <summary>
    ''' Uses its own buffer of Num * 2 + 1 bytes. The results stay only in the HReg cache, for
    ''' ConvHRegToSLong, ConvHRegToULong or direct access.
    ''' </summary>
    Public Function ReadHoldingRegMulti(ByVal ID As Integer,
                                        ByVal Addr As Integer,
                                        ByVal Num As Integer) As Integer

        Dim Hold(Num * 2) As Byte
        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadHoldingRegister(ID, Addr, Num, Hold, cnt)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).HReg(Addr + i).HiByte = Hold(i * 2)
                pMbData(pRegHndlIdx).HReg(Addr + i).LoByte = Hold(i * 2 + 1)
            Next
        End If

        ReadHoldingRegMulti = cnt

    End Function

    ''' <summary>
    ''' Copies Num registers from Hold, starting at byte Offset * 2, into the HReg cache, then sends
    ''' the same buffer with PresetMultipleRegisters and returns its result. The cache is updated
    ''' before the send, so it shows the new values even if the write fails. Hold must hold (Offset
    ''' + Num) * 2 bytes.
    ''' </summary>
    Public Function WriteHoldingRegMulti(ByVal ID As Integer,
                                         ByVal Addr As Integer,
                                         ByVal Num As Integer,
                                         ByRef Hold() As Byte,
                                         Optional ByVal Offset As Integer = 0) As Boolean


        Dim i As Integer
        Dim cnt As Integer = 0
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        For i = 0 To Num - 1
            pMbData(pRegHndlIdx).HReg(Addr + i).HiByte = Hold(Offset * 2 + i * 2)
            pMbData(pRegHndlIdx).HReg(Addr + i).LoByte = Hold(Offset * 2 + i * 2 + 1)
        Next

        resp = pMbMaster.PresetMultipleRegisters(ID, Addr, Num, Hold, cnt, Offset)

        Return resp

    End Function

    ''' <summary>
    ''' Flush form: writes the cached registers Addr to Addr + Num - 1, high byte first, into a new
    ''' buffer and sends them. Example: after ConvLongToHReg(id, &amp;H100, 70000), calling
    ''' WriteHoldingRegMulti(id, &amp;H100, 2) sends the bytes 00 01 11 70.
    ''' </summary>
    Public Function WriteHoldingRegMulti(ByVal ID As Integer,
                                         ByVal Addr As Integer,
                                         ByVal Num As Integer) As Boolean

        Dim Hold(Num * 2) As Byte
        Dim i As Integer
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        For i = 0 To Num - 1
            Hold(i * 2) = pMbData(pRegHndlIdx).HReg(Addr + i).HiByte
            Hold(i * 2 + 1) = pMbData(pRegHndlIdx).HReg(Addr + i).LoByte
        Next

        resp = pMbMaster.PresetMultipleRegisters(ID, Addr, Num, Hold, 0)

        Return resp

    End Function

    ''' <summary>
    ''' Holding-register version of ConvLongToIReg: high word at Addr and low word at Addr + 1 in
    ''' the HReg cache, two's complement for negatives (-1 gives FFFF FFFF). Nothing is sent.
    ''' </summary>
    Public Sub ConvLongToHReg(ByVal ID As Integer,
                              ByVal Addr As Integer,
                              ByVal value As Long)

        If value < 0 Then
            value = value + 1
            value = value * -1
            pMbData(pRegHndlIdx).HReg(Addr).Value = (((value And &H7FFFFFFF) \ &H10000) Xor &HFFFF)
            pMbData(pRegHndlIdx).HReg(Addr + 1).Value = ((value And &HFFFF) Xor &HFFFF)
            pMbData(pRegHndlIdx).HReg(Addr).Value = (pMbData(pRegHndlIdx).HReg(Addr).Value Or &H8000)
        Else
            pMbData(pRegHndlIdx).HReg(Addr).Value = ((value And &HFFFF0000) / &H10000)
            pMbData(pRegHndlIdx).HReg(Addr + 1).Value = (value And &HFFFF)
        End If

    End Sub

    ''' <summary>
    ''' Holding-register version of ConvStrToIReg: Shift_JIS bytes, two per register with the high
    ''' byte first, zero-padded or cut to regNum registers. A 13-register field such as
    ''' HOLD_CURRENT_ID takes up to 26 bytes.
    ''' </summary>
    Public Sub ConvStrToHReg(ByVal ID As Integer,
                                 ByVal Addr As Integer,
                                 ByVal regNum As Integer,
                                 ByVal data As String)

        Dim readData() As Byte
        Dim orgcode As Encoding
        Dim i As Integer

        orgcode = Encoding.GetEncoding("Shift_JIS")
        readData = orgcode.GetBytes(data)

        For i = 0 To regNum - 1
            pMbData(pRegHndlIdx).HReg(Addr + i).Value = 0
            If i * 2 < readData.Length Then
                pMbData(pRegHndlIdx).HReg(Addr + i).HiByte = readData(i * 2)
            End If
            If i * 2 + 1 < readData.Length Then
                pMbData(pRegHndlIdx).HReg(Addr + i).LoByte = readData(i * 2 + 1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Holding-register counterpart of ConvIRegToSLong. The sign comes from the high register's
    ''' SValue; negatives take the complement path, and other values are high * 65536 + low.
    ''' </summary>
    Public Function ConvHRegToSLong(ByVal ID As Integer,
                                    ByVal Addr As Integer) As Long

        Dim tmpLong As Long

        If pMbData(pRegHndlIdx).HReg(Addr).SValue < 0 Then
            tmpLong = (((Not pMbData(pRegHndlIdx).HReg(Addr).Value) And &H7FFF) * &H10000L)
            tmpLong = tmpLong + (Not pMbData(pRegHndlIdx).HReg(Addr + 1).Value)
            tmpLong = tmpLong * -1
            tmpLong = tmpLong - 1
        Else
            tmpLong = (pMbData(pRegHndlIdx).HReg(Addr).Value * &H10000L)
            tmpLong = tmpLong + pMbData(pRegHndlIdx).HReg(Addr + 1).Value
        End If

        ConvHRegToSLong = tmpLong

    End Function

    ''' <summary>
    ''' Holding-register counterpart of ConvIRegToULong. It reads the same two cached registers as
    ''' ConvHRegToSLong but never treats the top bit as a sign, so 8000 0000 gives 2147483648 here.
    ''' </summary>
    Public Function ConvHRegToULong(ByVal ID As Integer,
                                    ByVal Addr As Integer) As Long

        Dim tmpLong As Long

        tmpLong = (pMbData(pRegHndlIdx).HReg(Addr).Value * &H10000L)
        tmpLong = tmpLong + pMbData(pRegHndlIdx).HReg(Addr + 1).Value

        ConvHRegToULong = tmpLong

    End Function

    ''' <summary>
    ''' Reads Num registers from extended memory file Fno. The master receives Fno + 1 while the
    ''' cache is indexed by Fno, so EMF_PARAMETER_AREA1 = 0 addresses file 1 on the wire. Bytes come
    ''' in pairs, high byte first, from Offset * 2. The first cnt registers go into ExMF(Fno, Addr +
    ''' i), and cnt is returned, or Num in FileSystemMode.
    ''' </summary>
    Public Function ReadExtMemFileMulti(ByVal ID As Integer,
                                        ByVal Fno As Integer,
                                        ByVal Addr As Integer,
                                        ByVal Num As Integer,
                                        ByRef Memory() As Byte,
                                        Optional ByVal Offset As Integer = 0) As Integer

        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadGeneralRefernce(ID, Fno + 1, Addr, Num, Memory, cnt, Offset)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).HiByte = Memory(Offset * 2 + i * 2)
                pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).LoByte = Memory(Offset * 2 + i * 2 + 1)
            Next
        End If

        ReadExtMemFileMulti = cnt

    End Function

    ''' <summary>
    ''' Unbuffered form with a buffer of Num * 2 + 1 bytes. The data ends up only in the ExMF cache
    ''' for file Fno.
    ''' </summary>
    Public Function ReadExtMemFileMulti(ByVal ID As Integer,
                                        ByVal Fno As Integer,
                                        ByVal Addr As Integer,
                                        ByVal Num As Integer) As Integer

        Dim Memory(Num * 2) As Byte
        Dim cnt As Integer = 0
        Dim resp As Boolean
        Dim i As Integer

        If pFileSystemMode = True Then
            Return Num
        End If

        resp = pMbMaster.ReadGeneralRefernce(ID, Fno + 1, Addr, Num, Memory, cnt)

        If cnt > 0 Then
            For i = 0 To cnt - 1
                pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).HiByte = Memory(i * 2)
                pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).LoByte = Memory(i * 2 + 1)
            Next
        End If

        ReadExtMemFileMulti = cnt

    End Function

    ''' <summary>
    ''' Copies Num registers from Memory, starting at byte Offset * 2, into ExMF(Fno, Addr...). It
    ''' then writes the same buffer to file Fno + 1 and returns the master's result. The cache holds
    ''' the new values even if the write fails.
    ''' </summary>
    Public Function WriteExtMemFileMulti(ByVal ID As Integer,
                                         ByVal Fno As Integer,
                                         ByVal Addr As Integer,
                                         ByVal Num As Integer,
                                         ByRef Memory() As Byte,
                                         Optional ByVal Offset As Integer = 0) As Boolean


        Dim i As Integer
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        For i = 0 To Num - 1
            pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).HiByte = Memory(Offset * 2 + i * 2)
            pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).LoByte = Memory(Offset * 2 + i * 2 + 1)
        Next

        resp = pMbMaster.WriteGeneralRefernce(ID, Fno + 1, Addr, Num, Memory, Offset)

        Return resp

    End Function

    ''' <summary>
    ''' Flush form: sends cached ExMF(Fno, Addr) through Addr + Num - 1, high byte first, to file
    ''' Fno + 1. Those registers are typically prepared by ConvLongToExMF or ConvStrToExMF.
    ''' </summary>
    Public Function WriteExtMemFileMulti(ByVal ID As Integer,
                                         ByVal Fno As Integer,
                                         ByVal Addr As Integer,
                                         ByVal Num As Integer) As Boolean

        Dim Memory(Num * 2) As Byte
        Dim i As Integer
        Dim resp As Boolean

        If pFileSystemMode = True Then
            Return True
        End If

        For i = 0 To Num - 1
            Memory(i * 2) = pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).HiByte
            Memory(i * 2 + 1) = pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).LoByte
        Next

        resp = pMbMaster.WriteGeneralRefernce(ID, Fno + 1, Addr, Num, Memory)

        Return resp

    End Function

    ''' <summary>
    ''' Same layout as ConvLongToIReg, but for file Fno: high word at Addr, low word at Addr + 1,
    ''' two's complement for negatives. Only the cache changes, so WriteExtMemFileMulti must follow
    ''' to reach the device.
    ''' </summary>
    Public Sub ConvLongToExMF(ByVal ID As Integer,
                              ByVal Fno As Integer,
                              ByVal Addr As Integer,
                              ByVal value As Long)

        If value < 0 Then
            value = value + 1
            value = value * -1
            pMbData(pRegHndlIdx).ExMF(Fno, Addr).Value = (((value And &H7FFFFFFF) \ &H10000) Xor &HFFFF)
            pMbData(pRegHndlIdx).ExMF(Fno, Addr + 1).Value = ((value And &HFFFF) Xor &HFFFF)
            pMbData(pRegHndlIdx).ExMF(Fno, Addr).Value = (pMbData(pRegHndlIdx).ExMF(Fno, Addr).Value Or &H8000)
        Else
            pMbData(pRegHndlIdx).ExMF(Fno, Addr).Value = ((value And &HFFFF0000) / &H10000)
            pMbData(pRegHndlIdx).ExMF(Fno, Addr + 1).Value = (value And &HFFFF)
        End If

    End Sub

    ''' <summary>
    ''' Writes text into file Fno's cache: Shift_JIS, two bytes per register with the high byte
    ''' first, zero-padded or cut to regNum registers. A 13-register field such as
    ''' EMF1_CH_CHANNEL_NAME takes up to 26 bytes.
    ''' </summary>
    Public Sub ConvStrToExMF(ByVal ID As Integer,
                             ByVal Fno As Integer,
                             ByVal Addr As Integer,
                             ByVal regNum As Integer,
                             ByVal data As String)

        Dim readData() As Byte
        Dim orgcode As Encoding
        Dim i As Integer

        orgcode = Encoding.GetEncoding("Shift_JIS")
        readData = orgcode.GetBytes(data)

        For i = 0 To regNum - 1
            pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).Value = 0
            If i * 2 < readData.Length Then
                pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).HiByte = readData(i * 2)
            End If
            If i * 2 + 1 < readData.Length Then
                pMbData(pRegHndlIdx).ExMF(Fno, Addr + i).LoByte = readData(i * 2 + 1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a signed 32-bit value from ExMF(Fno, Addr) as the high word and Addr + 1 as the low
    ''' word, taking the sign from the high register's SValue as ConvIRegToSLong does. Two-register
    ''' trace fields such as EMF_LAST_TRC_MON_ANGLE have the shape it expects.
    ''' </summary>
    Public Function ConvExMFToSLong(ByVal ID As Integer,
                                    ByVal Fno As Integer,
                                    ByVal Addr As Integer) As Long

        Dim tmpLong As Long

        If pMbData(pRegHndlIdx).ExMF(Fno, Addr).SValue < 0 Then
            tmpLong = (((Not pMbData(pRegHndlIdx).ExMF(Fno, Addr).Value) And &H7FFF) * &H10000L)
            tmpLong = tmpLong + (Not pMbData(pRegHndlIdx).ExMF(Fno, Addr + 1).Value)
            tmpLong = tmpLong * -1
            tmpLong = tmpLong - 1
        Else
            tmpLong = (pMbData(pRegHndlIdx).ExMF(Fno, Addr).Value * &H10000L)
            tmpLong = tmpLong + pMbData(pRegHndlIdx).ExMF(Fno, Addr + 1).Value
        End If

        ConvExMFToSLong = tmpLong

    End Function

    ''' <summary>
    ''' Unsigned combine: ExMF(Fno, Addr) * 65536 + ExMF(Fno, Addr + 1). FFFF FFFF gives 4294967295.
    ''' </summary>
    Public Function ConvExMFToULong(ByVal ID As Integer,
                                    ByVal Fno As Integer,
                                    ByVal Addr As Integer) As Long

        Dim tmpLong As Long

        tmpLong = (pMbData(pRegHndlIdx).ExMF(Fno, Addr).Value * &H10000L)
        tmpLong = tmpLong + pMbData(pRegHndlIdx).ExMF(Fno, Addr + 1).Value

        ConvExMFToULong = tmpLong

    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean = False ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The master is disposed on the first call, whatever value disposing has; later calls skip
        ' it. If MbMaster was set to Nothing, this line raises NullReferenceException.
        If Not Me.disposedValue Then
            pMbMaster.Dispose()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Visual Basic がデリゲートを正しく実装するために追加されたコード
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose( ) に記述します。
        Dispose(True)
        ' Tells the runtime not to run a finalizer for this object, since the master has already
        ' been disposed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region
End Class
