''' <summary>
''' Constants and enums that the screens use by name and that had no declaration.
''' Message numbers are rows of MsgData.MsgBoxData.
''' </summary>
Partial Module MdlHNRHeader

    ''' <summary>At most this many projects are open at once (message 2 beyond it).</summary>
    Public Const MAX_PROJECT_NUM As Integer = 10
    ''' <summary>Port.Sw / iniFile.COMM_FLAG values: serial COM port, LAN, USB.</summary>
    Public Const PORT_MODE_SERIAL As Integer = 0
    Public Const PORT_MODE_LAN As Integer = 1
    Public Const PORT_MODE_USB As Integer = 2
    ''' <summary>Spindle.Type of the controller's own spindle (spindle 0).</summary>
    Public Const DEF_SP_TYPE_HG As Integer = 1
    ''' <summary>Inspection areas handed to STR_RESULTASSIGN.Init.</summary>
    Public Const INSPECTION_AREA_BASIC As Integer = 0
    Public Const INSPECTION_AREA_FAS As Integer = 1
    Public Const INSPECTION_AREA_TRQ As Integer = 2
    Public Const INSPECTION_AREA_TRACE_MEMORY As Integer = 3
    ''' <summary>Direction argument of IOAssignCtrlToIO / IOAssignIOToCtrl: input 0, output 1.</summary>
    Public Const CTR_INPUT0 As Integer = 0
    Public Const CTR_OUTPUT0 As Integer = 1
    Public Const DEF_USE_FALSE As Integer = 0
    ''' <summary>Fieldbus assignment data types, as the bit-map words hold them (bits 31-28).</summary>
    Public Const TYP_BIT As Integer = 0
    Public Const TYP_BYTE As Integer = 1
    Public Const TYP_WORD As Integer = 2
    Public Const TYP_LWORD As Integer = 3
    Public Const TYP_CHAR As Integer = 4
    ''' <summary>Multi-spindle synchronisation switches of the system parameters.</summary>
    Public Enum Enum_S_PRM_MLT_SYNC_TIGHTENING
        OFF = 0
        [ON] = 1
    End Enum
    Public Enum Enum_S_PRM_MLT_SYNC_LOOSENING
        OFF = 0
        [ON] = 1
    End Enum
    Public Enum Enum_S_PRM_MLT_SYNC_CONTINUE
        OFF = 0
        [ON] = 1
    End Enum

    ''' <summary>PortError results: 1 is a served request.</summary>
    Public Enum ENUM_COMM_RESULT
        ErrSuccess = 1
        ErrCommunication = -1
    End Enum
    Public Enum ENUM_USED_TYPE
        eNotUsed = 0
        eUsed = 1
    End Enum
    Public Enum ENUM_CH_USE
        CH_NOUSE = 0
        CH_USE = 1
    End Enum
    Public Enum ENUM_CLEAR_RESULT
        CLEAR_RESULT_01 = 0
    End Enum
    ''' <summary>Kind of the multi-channel setting (zone / multi-channel).</summary>
    Public Enum PROGRAM_MULTI
        MU_CH = 0
        MUlTI_CH = 1
    End Enum
    Public Enum E_JUDGE_FILE_FORMAT
        JUDGE_RESULT_FORMAT_NORMAL = 0
        JUDGE_RESULT_FORMAT_KOKI = 1
    End Enum
    ''' <summary>How STR_xxx.Init clears a structure.</summary>
    Public Enum Enum_Init
        ZeroClear = 0
    End Enum
    ''' <summary>iNotUsed of a virtual signal, as vIoDisp and the ladder read it (1: a user coil or PLC timer, listed but not assigned).</summary>
    Public Enum VIO_NOTUSE_SIGNAL
        _VIO_USE = 0
        _VIO_NOTUSE = 2
        _VIO_NOTUSE_INCLUDE_Ver13_16 = 3
    End Enum
    ''' <summary>gFrmPosSize OCsw values: 0 restores, 1 saves.</summary>
    Public Enum PosSize
        位置サイズ復元 = 0
        位置サイズ記憶 = 1
    End Enum
    Public Enum EpFormPosSize
        epFsLoad = 0
        epFsSave = 1
    End Enum
    ''' <summary>Message numbers (MsgBoxData rows) used by name.</summary>
    Public Enum gcMsg
        Message03 = 3
        Message43 = 43
        Message44 = 44
        VALUE_YES = DialogResult.Yes
    End Enum
    Public Enum eMsg
        cnsQST_Update = 4
        cnsERR_ReUseChannelIDinfo = 126
        cnsERR_ReUseChannelJob = 127
        cnsERR_ReUseChannelMultiChannel = 128
        cnsERR_ReUseChannelMuChannelderCheck = 129
    End Enum
    Public Enum MsgCase
        lgMsg_Label = 133
    End Enum
    Public Enum MsgEvent
        CommonErr = 134
    End Enum
    Public Enum CommonMsgID
        FILE_OPEN_ERR = 152
        FORMAT_SECOND_PRE = 153
        WRITE_SELECT_NO = 154
    End Enum
    Public Enum EpErrorNo
        epWarning015 = 155
    End Enum

    Partial Public Structure STR_TRACE_FASTEN_MONI_PANEL
        ''' <summary>
        ''' Empties one monitor panel: hidden, no name, no picture, no job range, every position
        ''' unassigned.
        ''' </summary>
        Public Sub Init()
            Disp = 0
            PanelName = ""
            ImagePath = ""
            ImagePos = Point.Empty
            ImageSize = Size.Empty
            AssignStartJobNo = 0
            AssignEndJobNo = 0
            ReDim PosData(TRACEFASTENMONIASSIGNPOSMAX)
            For i As Integer = 0 To PosData.Length - 1
                PosData(i).Init()
            Next i
            JobJudgePos = Point.Empty
        End Sub
    End Structure

    Partial Public Structure STR_PROJECT
        ''' <summary>
        ''' Result item numbers (1 = first slot) of the chosen result layout: 48 slots for
        ''' Standard, 64 for InspectionTrq, RESULTASSIGNCNTMAX for None.
        ''' </summary>
        Public Function getAssignList(ByVal selectResultAssign As enSelectResultAssign) As Integer()
            Dim n As Integer = RESULTASSIGNCNTMAX
            If selectResultAssign = enSelectResultAssign.Standard Then
                n = RESULTASSIGNCNTMAX48
            ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
                n = 64
            End If
            Dim lst(n - 1) As Integer
            For i As Integer = 0 To n - 1
                lst(i) = i + 1
            Next i
            Return lst
        End Function

        ''' <summary>
        ''' Project(i)(selectResultAssign) is the project's result item list of that layout.
        ''' </summary>
        Default Public ReadOnly Property AssignList(ByVal selectResultAssign As enSelectResultAssign) As Integer()
            Get
                Return getAssignList(selectResultAssign)
            End Get
        End Property
    End Structure

End Module
