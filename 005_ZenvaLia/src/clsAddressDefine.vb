' Central table of string constants that say where each setting lives in the controller's data.
' Each entry pairs a segment with a four-digit hex offset. A segment is an EMF0n area, a register
' class such as 4X or 3X, or a file name. The entries are grouped into system, tool, program, job,
' name, area ID, I/O allocation and trace-job blocks. Nothing here runs: other code combines a
' *_SEG value with the address constants of the same group, and sometimes a *_LEN value, to reach
' one field. Offsets count in base 16, so new entries must fit into the gaps between the existing
' offsets of their segment.
Imports FarPoint.CalcEngine


''' <summary>
''' Holds only Public Const members, so every value is fixed at compile time and is used as
''' clsAddressDefine.NAME without creating an instance.
''' </summary>
Public Class clsAddressDefine

    '***********************************************************************************
    '* Create          : 2007-09
    '* Function        : Код└ u╜┴▄Ёб╝─DBОMаб╬к╠ЁььЁю╤╬
    '* StructName      : u╜┴▄ЁоMZ

    '*CH01_Data=トルクデータ
    '*CH02_Data=回転方向設定ファイル
    '*CH03_Data=画面DATAのフォーマット
    '*base on base spec 0D118111-03 
    'EMF03.dat -> BLOCK1 工具モデル DataCount:500
    '    Address     EMF03#All Address Map

    ''*System Data
    '#BlockEnd
    '*#1
    '#StructEnd
    '*EMF01~03Address
    '#StructEnd
    '*EMF01~03DAT
    '*#BlockEnd
    '0000
    Public Const HEADER_SEG As String = "EMF03"
    ''' <summary>
    ''' Free areas 1 and 2 begin at 0200 and 0280 of the EMF03 header, 0x80 (128) offsets apart, so
    ''' free area 1 has at most 128 offsets before area 2 starts.
    ''' </summary>
    Public Const HEADER_BLOCK4_FREE_AREA1 As String = "0200"
    Public Const HEADER_BLOCK5_FREE_AREA2 As String = "0280"

    'BIT ADRESS---------------------------------------------START
    '***BLOCK0_ErrorData(Alarm)
    '*****2NUMBER
    '*BLOCK0_ErrorData(Alarm)->BLOCK0Result
    '*Number of result:16bit
    '*Number of No1 Free Area:16bit
    '*Number of No2 Resulrt:16bit~1703
    '*999:1bit(end)=3,712bit
    'BIT ADRESS---------------------------------------------END


    'BLOCK0_SystemData
    '****8NUMBER****
    '#0000
    '-16(1024)-
    '#1023
    '☆Up five address is Shift-JIS Code
    '*#1024-#1088

    '***1024NUMBER***
    '#1024

    '-48(7168)-
    '#8191
    '***4096NUMBER***
    '#8192
    'BLOCK1_ToolModel_Data(工具モデル)
    '#BlockEnd
    '*#1
    '#StructEnd
    '*EMF01~03Address
    '#StructEnd
    '*EMF01~03DAT
    '*#BlockEnd
    'ex:
    '*5,0,0,0,0
    '......
    '......
    '......
    '*5,0,0,0,0,0,...
    '*u╜┴▄Ёб╝─е╫б╝ющб╝е┐
    '*сЇб╝е┐└э╫О
    '*alg105@
    '*algCB@
    '0000
    Public Const TOOL_SEG As String = "TOOLMODEL.dat"
    ''' <summary>
    ''' Unlike the hex offsets elsewhere, the TOOL_* values are plain sequence numbers 1 to 6 for
    ''' fields inside the file named by TOOL_SEG, not register addresses.
    ''' </summary>
    Public Const TOOL_MODEL As String = "1"
    Public Const TOOL_TYPE As String = "2"
    Public Const TOOL_GEARRATIO As String = "3"
    Public Const TOOL_EXTRATIO As String = "4"
    Public Const TOOL_RATETRQ As String = "5"
    Public Const TOOL_MOTORSPEED As String = "6"

    '*сЇб╝е┐A@
    '*H8S_Soft_└э╫ОTCU
    Public Const SYSTEM1_TOOL_TYPE As String = "4X#0010"
    ''' <summary>
    ''' SYSTEM1 entries carry their segment inside the string as segment#offset: 4X#0000 is offset
    ''' 0000 of the 4X area. They have no separate *_SEG constant, so code using them has to split
    ''' the text at '#'.
    ''' </summary>
    Public Const SYSTEM1_TOOL_SERIAL_NUMBER As String = "4X#0000"
    Public Const SYSTEM1_TIGHTENIND_ID As String = "3X#0008"
    '*']
    Public Const SYSTEM1_TOOL_INTERNAL_GEAR As String = "4X#0060"
    ''' <summary>
    ''' The tool entries in 4X sit at 0000, 0010, 0030, 0040, 0060 and 0070, so the space between
    ''' neighbours limits how far one entry can extend.
    ''' </summary>
    Public Const SYSTEM1_TOOL_EXTERNAL_GEAR As String = "4X#0070"
    Public Const SYSTEM1_TOOL_INITIAL0 As String = "4X#0040"
    Public Const SYSTEM1_TOOL_CHECK_VALUE As String = "4X#0030"

    '*SH_Soft_└э╫ОTCU
    Public Const SYSTEM1_BLOCK0_SERIAL_NUMBER As String = "EMF03#0000"
    ''' <summary>
    ''' Both software versions are in the 3X area, four offsets apart (0000 and 0004), while the
    ''' block-0 serial number above points into EMF03 rather than a register area.
    ''' </summary>
    Public Const SYSTEM1_H8S_SOFT_VERSION As String = "3X#0000"
    Public Const SYSTEM1_SH_SOFT_VERSION As String = "3X#0004"
    Public Const SYSTEM1_FILE_VERSION As String = "3X#0170"

    '*SYSTEM2DATA
    '---------[ADDRESS]-------------------------
    Public Const SYSTEM2_SEG As String = "EMF01"
    ''' <summary>
    ''' From here each SYSTEM2 constant is an offset inside the segment given by SYSTEM2_SEG. The
    ''' offsets count in hex, so 000A follows 0009, and 000F is skipped between 000E and 0010.
    ''' </summary>
    Public Const SYSTEM2_S_PRM_CODE_ADDRESS As String = "0000"
    Public Const SYSTEM2_S_PRM_UNIT As String = "0001"
    Public Const SYSTEM2_S_PRM_EX_GEAR_SELECT As String = "0002"
    Public Const SYSTEM2_S_PRM_EX_GEAR_RATIO As String = "0003"
    Public Const SYSTEM2_S_PRM_SYSTEM_SPAN As String = "0004"
    Public Const SYSTEM2_S_PRM_SPAN_SELECT As String = "0005"
    Public Const SYSTEM2_S_PRM_SYSTEM_ANG_SPAN As String = "0006"
    Public Const SYSTEM2_S_PRM_ANG_SPAN_SELECT As String = "0007"
    Public Const SYSTEM2_S_PRM_RVS_TRQ_LIMIT As String = "0008"
    Public Const SYSTEM2_S_PRM_PRCAL_CHECK As String = "0009"
    Public Const SYSTEM2_S_PRM_SAFETY_LEVEL As String = "000A"
    Public Const SYSTEM2_S_PRM_SAFETY_TIME As String = "000B"
    Public Const SYSTEM2_S_PRM_CH_CONT_SELECT As String = "000C"
    Public Const SYSTEM2_S_PRM_ID_SELECT As String = "000D"
    Public Const SYSTEM2_S_PRM_ID_POSITION As String = "000E"
    Public Const SYSTEM2_S_PRM_COUNTER As String = "0010"
    Public Const SYSTEM2_S_PRM_TRC_SAMPLE As String = "0011"
    Public Const SYSTEM2_S_PRM_TRC_START_POINT As String = "0012"
    Public Const SYSTEM2_S_PRM_TRC_OVER As String = "0013"
    Public Const SYSTEM2_S_PRM_PLC_TYPE As String = "0014"
    Public Const SYSTEM2_S_PRM_PLC_BOADRATE As String = "0015"
    Public Const SYSTEM2_S_PRM_PLC_PARITY As String = "0016"
    Public Const SYSTEM2_S_PRM_PLC_DATA_LENGTH As String = "0017"
    Public Const SYSTEM2_S_PRM_PLC_STOP_BIT As String = "0018"
    Public Const SYSTEM2_S_PRM_PC1_SELECT As String = "0019"
    Public Const SYSTEM2_S_PRM_PC1_BOARDRATE As String = "001A"
    Public Const SYSTEM2_S_PRM_PC1_PARITY As String = "001B"
    Public Const SYSTEM2_S_PRM_PC1_DATA_LENGTH As String = "001C"
    Public Const SYSTEM2_S_PRM_PC1_STOP_BIT As String = "001D"
    Public Const SYSTEM2_S_PRM_PC1_DATA_OUT As String = "001E"
    Public Const SYSTEM2_S_PRM_PC2_SELECT As String = "001F"
    Public Const SYSTEM2_S_PRM_PC2_BOARDRATE As String = "0020"
    Public Const SYSTEM2_S_PRM_PC2_PARITY As String = "0021"
    Public Const SYSTEM2_S_PRM_PC2_DATA_LENGTH As String = "0022"
    Public Const SYSTEM2_S_PRM_PC2_STOP_BIT As String = "0023"
    ''' <summary>
    ''' IP address, subnet mask and gateway each take four consecutive offsets, one per octet:
    ''' 0024–0027, 0028–002B and 002C–002F.
    ''' </summary>
    Public Const SYSTEM2_S_PRM_TCPIP_IP_ADDRESS0 As String = "0024"
    Public Const SYSTEM2_S_PRM_TCPIP_IP_ADDRESS1 As String = "0025"
    Public Const SYSTEM2_S_PRM_TCPIP_IP_ADDRESS2 As String = "0026"
    Public Const SYSTEM2_S_PRM_TCPIP_IP_ADDRESS3 As String = "0027"
    Public Const SYSTEM2_S_PRM_TCPIP_SUB_NET_MASK0 As String = "0028"
    Public Const SYSTEM2_S_PRM_TCPIP_SUB_NET_MASK1 As String = "0029"
    Public Const SYSTEM2_S_PRM_TCPIP_SUB_NET_MASK2 As String = "002A"
    Public Const SYSTEM2_S_PRM_TCPIP_SUB_NET_MASK3 As String = "002B"
    Public Const SYSTEM2_S_PRM_TCPIP_GATEWAY0 As String = "002C"
    Public Const SYSTEM2_S_PRM_TCPIP_GATEWAY1 As String = "002D"
    Public Const SYSTEM2_S_PRM_TCPIP_GATEWAY2 As String = "002E"
    Public Const SYSTEM2_S_PRM_TCPIP_GATEWAY3 As String = "002F"
    Public Const SYSTEM2_S_PRM_TCPIP_ALIVE_TIME As String = "0030"
    Public Const SYSTEM2_S_PRM_FIELD_TYPE As String = "0031"
    Public Const SYSTEM2_S_PRM_FIELD_BYTE_ORDER As String = "0032"
    Public Const SYSTEM2_S_PRM_FIELD_IN_BYTE_LENGTH As String = "0033"
    Public Const SYSTEM2_S_PRM_FIELD_OUT_BYTE_LENGTH As String = "0034"
    Public Const SYSTEM2_S_PRM_STATICTICS As String = "0035"
    Public Const SYSTEM2_S_PRM_MULTISPINDLE As String = "0036"
    Public Const SYSTEM2_S_PRM_JUDGE_OUT_TIME As String = "0037"
    Public Const SYSTEM2_S_PRM_BUZZER_SELECT As String = "0038"
    ''' <summary>
    ''' Offsets jump from 0038 to 0040 to 0070, and the DeviceNet and cordless entries below lie
    ''' further out at 0080 and 00E0, so these parts of the segment hold no named field between
    ''' them.
    ''' </summary>
    Public Const SYSTEM2_S_PRM_TABLE_SELECT As String = "0040"
    Public Const SYSTEM2_S_PRM_DISPLAY_OFF_TIME As String = "0070"

    '====Cordless====='
    Public Const SYSTEM2_S_PRM_WIRELESS_CHANNEL As String = "00E0"
    ''' <summary>
    ''' The wireless pair occupies 00E0–00E1, higher than the DeviceNet MAC ID at 0080 even though
    ''' it is declared first.
    ''' </summary>
    Public Const SYSTEM2_S_PRM_TX_POWER As String = "00E1"
    '====Cordless====='

    '====DeviceNet====='
    Public Const SYSTEM2_S_PRM_FIELDBUS_DVICENET_MACID As String = "0080"
    '====DeviceNet====='

    '--------------------------------------------
    'Block1:TOOL DATA
    '---------------------------
    'POINT:Use the Holdind register(4X)DATA[unit:decimal]
    '---------------------------
    '*INDEX:Use the Input register(3X)DATA

    '---------------------------
    'D General data in TCU(4X)(unit:decimal)
    '---------------------------
    Public Const TRACESYSTEM1_TCU_REDAY As String = "1X00C5"
    ''' <summary>
    ''' TRACESYSTEM1 strings join area and offset without '#' (1X00C5, 3X01D0), a different format
    ''' from the SYSTEM1 group. The first two characters give the area and the rest the offset.
    ''' </summary>
    Public Const TRACESYSTEM1_TCU_SERIAL_NUMBER As String = "3X01D0"
    Public Const TRACESYSTEM1_TCU_SOFT_VERSION As String = "3X01DE"
    ''' <summary>
    ''' The X, Y and Z offsets are three consecutive 4X addresses, 00F0–00F2.
    ''' </summary>
    Public Const TRACESYSTEM1_TCU_COORDINATE_OFFSET_X As String = "4X00F0"
    Public Const TRACESYSTEM1_TCU_COORDINATE_OFFSET_Y As String = "4X00F1"
    Public Const TRACESYSTEM1_TCU_COORDINATE_OFFSET_Z As String = "4X00F2"

    '------------------------------------
    'PROGRAM信息
    '------------------------------------
    Public Const PROGRAM_SEG As String = "EMF01"
    ''' <summary>
    ''' PROGRAM_LEN is text like the other LEN values; parsed in base 16, as D and C0 below must be,
    ''' 64 is 100.
    ''' </summary>
    Public Const PROGRAM_LEN As String = "64"
    ''' <summary>
    ''' Channel 1 program fields fill 0100 to 015D of EMF01 with no gaps. 0x15D − 0x100 = 93, so the
    ''' 94 offsets match the name suffixes 00 to 93 one to one.
    ''' </summary>
    Public Const PROGRAM_CH01_00_CHANNEL_SPAN As String = "0100"
    Public Const PROGRAM_CH01_01_CHANNEL_ANG_SPAN As String = "0101"
    Public Const PROGRAM_CH01_02_FASTENING_METHOD As String = "0102"
    Public Const PROGRAM_CH01_03_START_TRQ As String = "0103"
    Public Const PROGRAM_CH01_04_PULSE_START_TRQ As String = "0104"
    Public Const PROGRAM_CH01_05_SEAT_TRQ As String = "0105"
    Public Const PROGRAM_CH01_06_SEAT_TRQ_MAX As String = "0106"
    Public Const PROGRAM_CH01_07_ANGLE_START_TRQ As String = "0107"
    Public Const PROGRAM_CH01_08_SNUG_TRQ As String = "0108"
    Public Const PROGRAM_CH01_09_FINAL_TRQ_MIN As String = "0109"
    Public Const PROGRAM_CH01_10_TARGET_TRQ As String = "010A"
    Public Const PROGRAM_CH01_11_FINAL_TRQ_MAX As String = "010B"
    Public Const PROGRAM_CH01_12_PEAK_TRQ_MIN As String = "010C"
    Public Const PROGRAM_CH01_13_PEAK_TRQ_MAX As String = "010D"
    Public Const PROGRAM_CH01_14_FINAL_ANGLE_MIN As String = "010E"
    Public Const PROGRAM_CH01_15_TARGET_ANGLE As String = "010F"
    Public Const PROGRAM_CH01_16_FINAL_ANGLE_MAX As String = "0110"
    Public Const PROGRAM_CH01_17_TARGET_TR As String = "0111"
    Public Const PROGRAM_CH01_18_TR_FILTER_ANGLE As String = "0112"
    Public Const PROGRAM_CH01_19_TR_SELECT As String = "0113"
    Public Const PROGRAM_CH01_20_TR1_FILTER_ANGLE As String = "0114"
    Public Const PROGRAM_CH01_21_TR2_FILTER_ANGLE As String = "0115"
    Public Const PROGRAM_CH01_22_TR2_MONITOR_ANGLE As String = "0116"
    Public Const PROGRAM_CH01_23_TR1_MIN As String = "0117"
    Public Const PROGRAM_CH01_24_TR1_MAX As String = "0118"
    Public Const PROGRAM_CH01_25_TR2_MIN As String = "0119"
    Public Const PROGRAM_CH01_26_TR2_MAX As String = "011A"
    Public Const PROGRAM_CH01_27_BR_SELECT As String = "011B"
    Public Const PROGRAM_CH01_28_BR_FILTER_ANGLE As String = "011C"
    Public Const PROGRAM_CH01_29_BR_MONITOR_ANGLE As String = "011D"
    Public Const PROGRAM_CH01_30_BR_MIN As String = "011E"
    Public Const PROGRAM_CH01_31_BR_MAX As String = "011F"
    Public Const PROGRAM_CH01_32_SOCKET_IN_TIME As String = "0120"
    Public Const PROGRAM_CH01_33_PRE_SEAT_TRQ_TIME As String = "0121"
    Public Const PROGRAM_CH01_34_FINAL_TIME_MIN As String = "0122"
    Public Const PROGRAM_CH01_35_FINAL_TIME_MAX As String = "0123"
    Public Const PROGRAM_CH01_36_TOTAL_TIME As String = "0124"
    Public Const PROGRAM_CH01_37_PAUSE_TIME As String = "0125"
    Public Const PROGRAM_CH01_38_SOCKE_IN_SPEED As String = "0126"
    Public Const PROGRAM_CH01_39_FIRST_SPEED As String = "0127"
    Public Const PROGRAM_CH01_40_FINAL_SPEED As String = "0128"
    Public Const PROGRAM_CH01_41_HIGH_SPEED_SELECT As String = "0129"          '*new
    Public Const PROGRAM_CH01_42_HIGH_SPEED As String = "012A"
    Public Const PROGRAM_CH01_43_HIGH_SPEED_REV As String = "012B"
    Public Const PROGRAM_CH01_44_LOW_SPEED_SELECT As String = "012C"          '*new
    Public Const PROGRAM_CH01_45_LOW_SPEED As String = "012D"
    Public Const PROGRAM_CH01_46_LOW_SPEED_CHANGE_TRQ As String = "012E"
    Public Const PROGRAM_CH01_47_DRIVE_MODE_SELECT As String = "012F"         '*new
    Public Const PROGRAM_CH01_48_STOP_TIME As String = "0130"
    Public Const PROGRAM_CH01_49_RUN_TIME As String = "0131"
    Public Const PROGRAM_CH01_50_PULSE_LEVEL As String = "0132"
    ''' <summary>
    ''' Suffix 51 sits at 0140, between RVS_PULSE_LEVEL (013F) and CURRENT_LIMIT (0141), so name
    ''' order and address order differ here. Offsets 0133–013F belong to suffixes 52–64.
    ''' </summary>
    Public Const PROGRAM_CH01_51_PULSE_COUNT As String = "0140"          '*new
    Public Const PROGRAM_CH01_52_DRIVE_CONTROL_SELECT As String = "0133"          '*new
    Public Const PROGRAM_CH01_53_FIRST_SLOPE As String = "0134"         '*new
    Public Const PROGRAM_CH01_54_DRIVE_SLOPE As String = "0135"
    Public Const PROGRAM_CH01_55_D_END_TRQ As String = "0136"
    Public Const PROGRAM_CH01_56_D_END_TIME As String = "0137"
    Public Const PROGRAM_CH01_57_MICRO_PULSE_SELECT As String = "0138"         '*new
    Public Const PROGRAM_CH01_58_MICRO_PULSE_LEVEL As String = "0139"
    Public Const PROGRAM_CH01_59_MICRO_PULSE_CHG_TRQ As String = "013A"         '*new
    Public Const PROGRAM_CH01_60_MICRO_PULSE_SLOPE As String = "013B"
    Public Const PROGRAM_CH01_61_RVS_PULSE_SELECT As String = "013C"
    Public Const PROGRAM_CH01_62_RVS_PULSE_OFF_TIME As String = "013D"
    Public Const PROGRAM_CH01_63_RVS_PULSE_ON_TIME As String = "013E"
    Public Const PROGRAM_CH01_64_RVS_PULSE_LEVEL As String = "013F"
    Public Const PROGRAM_CH01_65_CURRENT_LIMIT As String = "0141"
    Public Const PROGRAM_CH01_66_S_MON_SELECT As String = "0142"
    Public Const PROGRAM_CH01_67_S_MON_START_REV As String = "0143"
    Public Const PROGRAM_CH01_68_S_MON_MONITOR_REV As String = "0144"
    Public Const PROGRAM_CH01_69_MONITOR_TRQ_MIN As String = "0145"
    Public Const PROGRAM_CH01_70_MONITOR_TRQ_MAX As String = "0146"
    Public Const PROGRAM_CH01_71_S_CUR_MON_SELECT As String = "0147"
    Public Const PROGRAM_CH01_72_S_CUR_MON_START_REV As String = "0148"
    Public Const PROGRAM_CH01_73_S_CUR_MON_REV As String = "0149"
    Public Const PROGRAM_CH01_74_S_CUR_MON_MIN As String = "014A"
    Public Const PROGRAM_CH01_75_S_CUR_MON_MAX As String = "014B"
    Public Const PROGRAM_CH01_76_F_CUR_MON_SELECT As String = "014C"
    Public Const PROGRAM_CH01_77_F_CUR_MON_MIN As String = "014D"
    Public Const PROGRAM_CH01_78_F_CUR_MON_MAX As String = "014E"
    Public Const PROGRAM_CH01_79_COUNTER_TYPE As String = "014F"
    Public Const PROGRAM_CH01_80_COUNTER_NUMBER As String = "0150"
    Public Const PROGRAM_CH01_81_COUNTER_METHOD As String = "0151"
    Public Const PROGRAM_CH01_82_DIRECTION As String = "0152"
    ''' <summary>
    ''' Trend-monitor settings run 0153–015D. After the selection and sample size come the X limits
    ''' and then the R limits, each as torque min/max followed by angle min/max.
    ''' </summary>
    Public Const PROGRAM_CH01_83_TREND_MONITOR As String = "0153"     '*new
    Public Const PROGRAM_CH01_84_SAMPLE_SIZE As String = "0154"        '*new
    Public Const PROGRAM_CH01_85_X_TRQ_MIN As String = "0155"        '*new
    Public Const PROGRAM_CH01_86_X_TRQ_MAX As String = "0156"        '*new
    Public Const PROGRAM_CH01_87_X_ANG_MIN As String = "0157"        '*new
    Public Const PROGRAM_CH01_88_X_ANG_MAX As String = "0158"        '*new
    Public Const PROGRAM_CH01_89_R_TRQ_MIN As String = "0159"        '*new
    Public Const PROGRAM_CH01_90_R_TRQ_MAX As String = "015A"        '*new
    Public Const PROGRAM_CH01_91_R_ANG_MIN As String = "015B"        '*new
    Public Const PROGRAM_CH01_92_R_ANG_MAX As String = "015C"        '*new
    Public Const PROGRAM_CH01_93_DATA_OUT As String = "015D"        '*new


    'JOBBIT MAP
    Public Const CHANNELBITMAP_SEG As String = "4X"
    ''' <summary>
    ''' The channel and job bitmaps are 4X registers eight offsets apart, 00B0 and 00B8.
    ''' </summary>
    Public Const CHANNELBITMAP_CHANNEL_BITMAP As String = "00B0"

    'jobbitmap
    Public Const JOBBITMAP_SEG As String = "4X"
    Public Const JOBBITMAP_JOB_BITMAP As String = "00B8"

    '------------------------------------
    'JOB control parameter
    '------------------------------------
    Public Const JOB_SEG As String = "EMF01"
    ''' <summary>
    ''' Job 1's parameters run 4000–4006 in EMF01, ending with step 1's batch size. The trace-job
    ''' table below lives in EMF02 from 2000, so the two job tables use different segments.
    ''' </summary>
    Public Const JOB_LEN As String = "30"
    Public Const JOB_JOB01_START_WAIT_TIME As String = "4000"
    Public Const JOB_JOB01_JOB_END_TIME As String = "4001"
    Public Const JOB_JOB01_COUNT_METHOD As String = "4002"
    Public Const JOB_JOB01_LINE_CONTROL_SELECT As String = "4003"
    Public Const JOB_JOB01_REPEAT_JOB As String = "4004"
    Public Const JOB_JOB01_TOOL_LOOSING As String = "4005"
    Public Const JOB_JOB01_STEP01_CH_BATCH_SIZE As String = "4006"

    '------------------------------------
    'JOB Name信息
    '------------------------------------
    Public Const CHANNELNAME_SEG As String = "EMF01"
    ''' <summary>
    ''' Names are addressed like other fields: channel names from 6000 and job names from 7000 in
    ''' EMF01, trace-job names from 7100 in EMF02. All three have length D, which is 13 in hex.
    ''' </summary>
    Public Const CHANNELNAME_LEN As String = "D"
    Public Const CHANNELNAME_CH01_CHANNEL_NAME As String = "6000"

    Public Const JOBNAME_SEG As String = "EMF01"
    Public Const JOBNAME_LEN As String = "D"
    Public Const JOBNAME_JOB01_JOB_NAME As String = "7000"

    'AreaID--------------------------------
    Public Const AREAID_SEG As String = "EMF02"
    ''' <summary>
    ''' Area 1's ID spans 0000–000C of EMF02, which is 13 offsets, the same D as the name lengths.
    ''' Its job follows at 000D and its channel at 000E.
    ''' </summary>
    Public Const AREAID_LEN As String = "10"
    Public Const AREAID_ID_AREA1_ID As String = "0000"
    Public Const AREAID_ID_AREA1_JOB As String = "000D"
    Public Const AREAID_ID_AREA1_CHANNEL As String = "000E"

    'IOAlloc--------------------------------
    'IOALLOCCNTIN:Controller/Tool@
    Public Const IOALLOCCNTIN_SEG As String = "EMF02"
    ''' <summary>
    ''' Each I/O allocation table has length 1 and its own start in EMF02, and the next table's
    ''' start bounds it. CNTIN at 0700 and CNTOUT at 0720 leave 0x20 = 32 offsets, while EXIN at
    ''' 0740 and EXOUT at 0750 leave 16.
    ''' </summary>
    Public Const IOALLOCCNTIN_LEN As String = "1"
    Public Const IOALLOCCNTIN_IO_ALLOCATION_CNTIN01 As String = "0700"

    'IOALLOCCNTOUT:Controller/Tool@
    Public Const IOALLOCCNTOUT_IO_SEG As String = "EMF02"
    Public Const IOALLOCCNTOUT_LEN As String = "1"
    Public Const IOALLOCCNTOUT_IO_ALLOCATION_CNTOUT01 As String = "0720"

    'IOALLOCEXIN:Free@
    Public Const IOALLOCEXIN_SEG As String = "EMF02"
    Public Const IOALLOCEXIN_LEN As String = "1"
    Public Const IOALLOCEXIN_IO_ALLOCATION_EXIN01 As String = "0740"

    'IOALLOCEXOUT:Free@
    Public Const IOALLOCEXOUT_SEG As String = "EMF02"
    Public Const IOALLOCEXOUT_LEN As String = "1"
    Public Const IOALLOCEXOUT_IO_ALLOCATION_RY01 As String = "0750"

    'IOALLOCRMIN:RMor@
    Public Const IOALLOCRMIN_SEG As String = "EMF02"
    Public Const IOALLOCRMIN_LEN As String = "1"
    Public Const IOALLOCRMIN_IO_ALLOCATION_RMIN01 As String = "0760"

    'IOALLOCRMOUT:RMor@
    Public Const IOALLOCRMOUT_SEG As String = "EMF02"
    Public Const IOALLOCRMOUT_LEN As String = "1"
    Public Const IOALLOCRMOUT_IO_ALLOCATION_RMOUT01 As String = "0780"

    'TCUIOALLOCIN:TCU In@
    Public Const TCUIOALLOCIN_SEG As String = "EMF02"
    Public Const TCUIOALLOCIN_LEN As String = "1"
    ''' <summary>
    ''' TCU tables are packed closer: inputs at 07A0, switches at 07A6, outputs at 07B0 and LEDs at
    ''' 07B6. This leaves 6 offsets each for inputs and outputs before the next table.
    ''' </summary>
    Public Const TCUIOALLOCIN_IO_ALLOCATION_TCU_IN01 As String = "07A0"

    'TCUIOALLOCSW:TCU Switch@
    Public Const TCUIOALLOCSW_SEG As String = "EMF02"
    Public Const TCUIOALLOCSW_LEN As String = "1"
    Public Const TCUIOALLOCSW_IO_ALLOCATION_TCU_SW1 As String = "07A6"

    'TCUIOALLOCOUT:TCU Out@
    Public Const TCUIOALLOCOUT_SEG As String = "EMF02"
    Public Const TCUIOALLOCOUT_LEN As String = "1"
    Public Const TCUIOALLOCOUT_IO_ALLOCATION_TCU_OUT01 As String = "07B0"

    'TCUIOALLOCLED:TCU LED@
    Public Const TCUIOALLOCLED_SEG As String = "EMF02"
    Public Const TCUIOALLOCLED_LEN As String = "1"
    Public Const TCUIOALLOCLED_IO_ALLOCATION_TCU_LED1 As String = "07B6"


    'TCUIOALLOCExIN IO割り当て
    Public Const TCUIOALLOCEXIN_SEG As String = "EMF02"
    Public Const TCUIOALLOCEXIN_LEN As String = "1"
    ''' <summary>
    ''' Extended TCU inputs start at 07C0 and outputs at 07E0, the highest I/O allocation offsets in
    ''' this class.
    ''' </summary>
    Public Const TCUIOALLOCEXIN_IO_ALLOCATION_TCU_EXIN01 As String = "07C0"

    'TCUIOALLOCExOUT IO割り当て
    Public Const TCUIOALLOCEXOUT_SEG As String = "EMF02"
    Public Const TCUIOALLOCEXOUT_LEN As String = "1"
    Public Const TCUIOALLOCEXOUT_IO_ALLOCATION_TCU_EXOUT01 As String = "07E0"
    '------------------------------------
    'TraceJOB control parameter
    '------------------------------------
    'JOBBIT MAP
    Public Const TRACEJOBBITMAP_SEG As String = "4X"
    ''' <summary>
    ''' This names the same 4X register, 00B8, as JOBBITMAP_JOB_BITMAP, so both groups address one
    ''' location.
    ''' </summary>
    Public Const TRACEJOBBITMAP_TRACEJOB_BITMAP As String = "00B8"

    Public Const TRACEJOB_SEG As String = "EMF02"
    Public Const TRACEJOB_LEN As String = "90"
    ''' <summary>
    ''' Trace job 1 runs 2000–2007 and then jumps to 2010 for step 1's channel number, so no
    ''' constant here is assigned to 2008–200F.
    ''' </summary>
    Public Const TRACEJOB_TRACEJOB01_SEAQUENCE As String = "2000"
    Public Const TRACEJOB_TRACEJOB01_START_WAIT_TIME As String = "2001"
    Public Const TRACEJOB_TRACEJOB01_JOB_END_TIME As String = "2002"
    Public Const TRACEJOB_TRACEJOB01_COUNT_METHOD As String = "2003"
    Public Const TRACEJOB_TRACEJOB01_LINE_CONTROL_SELECT As String = "2004"
    Public Const TRACEJOB_TRACEJOB01_REPEAT_JOB As String = "2005"
    Public Const TRACEJOB_TRACEJOB01_TOOL_LOOSING As String = "2006"
    Public Const TRACEJOB_TRACEJOB01_TOOL_LOCK As String = "2007"
    Public Const TRACEJOB_TRACEJOB01_STEP01_CH_NO As String = "2010"

    'TraceJOB Name
    Public Const TRACEJOBNAME_TRACEJOB01_SEG As String = "EMF02"
    Public Const TRACEJOBNAME_LEN As String = "D"
    Public Const TRACEJOBNAME_TRACEJOB01_JOB_NAME As String = "7100"

    'TraceJOB Coordinate
    Public Const TRACEJOBCOORDINATE_SEG As String = "EMF02"
    Public Const TRACEJOBCOORDINATE_LEN As String = "C0"
    ''' <summary>
    ''' Each step coordinate takes three consecutive offsets, X, Y and Z, at 8000–8002. The length
    ''' C0 only makes sense as a number in hex.
    ''' </summary>
    Public Const TRACEJOBCOORDINATE_JOB01_STEP01_COORDINATE_X As String = "8000"
    Public Const TRACEJOBCOORDINATE_JOB01_STEP01_COORDINATE_Y As String = "8001"
    Public Const TRACEJOBCOORDINATE_JOB01_STEP01_COORDINATE_Z As String = "8002"
    '*************************************************************************************************
    'The File IO -------------------------------
    'Block2-------------------------------------
    Public Const BLOCK0RESULTALLOCATION_SEG As String = "EMF03"
    ''' <summary>
    ''' The result allocation is in EMF03, the same segment as HEADER_SEG, at offset 0010.
    ''' </summary>
    Public Const BLOCK0RESULTALLOCATION As String = "0010"

End Class
