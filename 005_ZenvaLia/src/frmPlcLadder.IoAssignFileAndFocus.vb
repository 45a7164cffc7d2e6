' Saves, loads and checks the I/O assignment tables (tblIn for inputs, tblOut for outputs) of the
' ladder form, and wires the file buttons and the spread Enter events. SheetIOAssign_Save writes
' fixed slices of both tables to an INI-style file, one hex string per section. SheetIOAssign_Load
' reads the same slices back into the tables and into an STR_IOASSIGN record, flagging any change.
' SheetIOAssign_Verify compares the sheet's assignment with the one read from the connected
' machine over its port. Save and Load must use the same slice offsets, counts, section names and
' keys for a saved file to load back into the same table slots.
Option Strict Off
Option Explicit On

Imports System.IO.Path
Imports Hnr2K
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds a sheet position (column and row) together with a string; the three properties only
    ''' get and set the backing fields.
    ''' </summary>
    Private Class LadderEntity
        Private pColumn As Integer
        Private pRow As Integer
        Private pInternalStr As String

        Public Property col() As Integer
            Get
                Return pColumn
            End Get
            Set(ByVal value As Integer)
                pColumn = value
            End Set
        End Property

        Public Property row() As Integer
            Get
                Return pRow
            End Get
            Set(ByVal value As Integer)
                pRow = value
            End Set
        End Property

        Public Property InternalStr() As String
            Get
                Return pInternalStr
            End Get
            Set(ByVal value As String)
                pInternalStr = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Start offsets of each input group inside tblIn; Save, Load and Verify use the same numbers
    ''' as literals (16, 20, 36, 42, 66) rather than these members.
    ''' </summary>
    Private Enum enmSheetAssignIn As Integer
        PioStart = 0
        ExtStart = 16
        RemoteStart = 20
        TCUStart = 36
        TCUExtStart = 42
        TCUSWStart = 66
    End Enum

    ''' <summary>
    ''' Start offsets of each output group inside tblOut, matching the literals 16, 18, 34, 40 and
    ''' 64 used by Save and Load.
    ''' </summary>
    Private Enum enmSheetAssignOut As Integer
        PioStart = 0
        RelayStart = 16
        RemoteStart = 18
        TCUStart = 34
        TCUExtStart = 40
        TCULEDStart = 64
    End Enum

    ''' <summary>
    ''' Section names for the twelve table slices; Save and Load pair each one with a fixed address
    ''' key, so both methods must keep the same section-to-slice mapping.
    ''' </summary>
    Private Shared PLC_FILE_SECTION_STR01 As String
    Private Shared PLC_FILE_SECTION_STR02 As String
    Private Shared PLC_FILE_SECTION_STR03 As String
    Private Shared PLC_FILE_SECTION_STR04 As String
    Private Shared PLC_FILE_SECTION_STR05 As String
    Private Shared PLC_FILE_SECTION_STR06 As String
    Private Shared PLC_FILE_SECTION_STR07 As String
    Private Shared PLC_FILE_SECTION_STR08 As String
    Private Shared PLC_FILE_SECTION_STR09 As String
    Private Shared PLC_FILE_SECTION_STR10 As String
    Private Shared PLC_FILE_SECTION_STR11 As String
    Private Shared PLC_FILE_SECTION_STR12 As String
    ''' <summary>
    ''' Key prefix; the full key is this prefix plus the slice address as four upper-case hex
    ''' digits, for example &amp;H7A6 gives "07A6".
    ''' </summary>
    Private Shared PLC_FILE_REG_ADRRESS0 As String
    ''' <summary>
    ''' Extension appended after "_NN" when Button_Save_Click builds the default I/O file name.
    ''' </summary>
    Private Shared IO_FILE_EXTENTION As String

    ''' <summary>
    ''' Writes twelve slices, each as one string of four hex digits per table entry in table order,
    ''' under its own section and key; a slice of 6 entries becomes a 24-character value, and Load
    ''' cuts it back into 4-character pieces.
    ''' </summary>
    Private Sub SheetIOAssign_Save(ByVal plcFilePath As String)

        Dim strbuf As String = ""
        Dim sec_start As Integer
        Dim reg_start As Integer
        Dim idx As Integer

        ' Inputs from offset 0 go to key 0700; the same loop bound IMG_IDX_TIMER_ON is used by
        ' Load, whose default value for this key is 64 zeros.
        For reg_start = 0 To IMG_IDX_TIMER_ON
            ' "X4" pads to four digits, so an entry of 161 is written as "00A1"; four digits hold
            ' values up to &HFFFF.
            strbuf = strbuf & tblIn(reg_start).ToString("X4")
        Next
        sec_start = &H700
        Call WriteIniString(PLC_FILE_SECTION_STR01, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        strbuf = ""
        For reg_start = 0 To IMG_IDX_TIMER_ON
            strbuf = strbuf & tblOut(reg_start).ToString("X4")
        Next
        sec_start = &H720
        Call WriteIniString(PLC_FILE_SECTION_STR02, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        strbuf = ""
        ' Four input entries from offset 16 (ExtStart) go to key 0740, giving a 16-character
        ' value.
        For reg_start = 0 To 3
            strbuf = strbuf & tblIn(reg_start + 16).ToString("X4")
        Next
        sec_start = &H740
        Call WriteIniString(PLC_FILE_SECTION_STR03, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        strbuf = ""
        ' Two output entries from offset 16 (RelayStart) go to key 0750, giving an 8-character
        ' value.
        For reg_start = 0 To 1
            strbuf = strbuf & tblOut(reg_start + 16).ToString("X4")
        Next
        sec_start = &H750
        Call WriteIniString(PLC_FILE_SECTION_STR04, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        strbuf = ""
        For reg_start = 0 To IMG_IDX_TIMER_ON
            strbuf = strbuf & tblIn(reg_start + 20).ToString("X4")
        Next
        sec_start = &H760
        Call WriteIniString(PLC_FILE_SECTION_STR05, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        strbuf = ""
        For reg_start = 0 To IMG_IDX_TIMER_ON
            ' Outputs are taken from offset 18 here; Load must refill the same slots for this
            ' section to round-trip.
            strbuf = strbuf & tblOut(reg_start + 18).ToString("X4")
        Next
        sec_start = &H780
        Call WriteIniString(PLC_FILE_SECTION_STR06, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        '----------------------------------------------------------------------------------------------------------
        idx = 36
        ' Six TCU input entries from offset 36 go to key 07A0 (24 characters).
        strbuf = ""
        For reg_start = 0 To 5
            strbuf = strbuf & tblIn(reg_start + idx).ToString("X4")
        Next
        sec_start = &H7A0
        Call WriteIniString(PLC_FILE_SECTION_STR07, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        idx = 34
        strbuf = ""
        For reg_start = 0 To 5
            strbuf = strbuf & tblOut(reg_start + idx).ToString("X4")
        Next
        sec_start = &H7B0
        Call WriteIniString(PLC_FILE_SECTION_STR08, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        ' Twenty-four TCU extension inputs from offset 42 go to key 07C0 (96 characters); the
        ' matching outputs from offset 40 go to 07E0 below.
        idx = 42
        strbuf = ""
        For reg_start = 0 To 23
            strbuf = strbuf & tblIn(reg_start + idx).ToString("X4")
        Next
        sec_start = &H7C0
        Call WriteIniString(PLC_FILE_SECTION_STR09, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        idx = 40
        strbuf = ""
        For reg_start = 0 To 23
            strbuf = strbuf & tblOut(reg_start + idx).ToString("X4")
        Next
        sec_start = &H7E0
        Call WriteIniString(PLC_FILE_SECTION_STR10, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        ' Three entries each for TCU switch inputs (offset 66, key 07A6) and TCU LED outputs
        ' (offset 64, key 07B6) close the file.
        idx = 66
        strbuf = ""
        For reg_start = 0 To 2
            strbuf = strbuf & tblIn(reg_start + idx).ToString("X4")
        Next
        sec_start = &H7A6
        Call WriteIniString(PLC_FILE_SECTION_STR11, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

        idx = 64
        strbuf = ""
        For reg_start = 0 To 2
            strbuf = strbuf & tblOut(reg_start + idx).ToString("X4")
        Next
        sec_start = &H7B6
        Call WriteIniString(PLC_FILE_SECTION_STR12, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), strbuf, plcFilePath)

    End Sub
    ''' <summary>
    ''' Reads the twelve slices written by SheetIOAssign_Save, overwriting tblIn and tblOut and
    ''' copying each value into the matching IOAssign array; IOAssign.Update is set to 1 as soon as
    ''' any value differs from what IOAssign held, and is never cleared here.
    ''' </summary>
    Private Sub SheetIOAssign_Load(ByVal plcFilePath As String, ByRef IOAssign As STR_IOASSIGN)

        Dim strbuf As String
        Dim sec_start As Integer
        Dim reg_start As Integer
        Dim idx As Integer

        sec_start = &H700
        ' When the key is missing, the default is a run of zeros sized exactly for the slice (4
        ' digits per entry), so every entry loads as 0.
        strbuf = ReadIniString(PLC_FILE_SECTION_STR01, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 64), plcFilePath)
        For reg_start = 0 To IMG_IDX_TIMER_ON
            ' Each entry is the 4-character piece at reg_start*4 parsed as hex, for example "00A1"
            ' gives 161; the stored value must hold at least four hex digits per entry read.
            tblIn(reg_start) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            ' Only differing values are written and flagged, so loading a file identical to
            ' IOAssign leaves Update unchanged.
            If IOAssign.IO_ALLOCATION_CNTIN01(reg_start) <> tblIn(reg_start) Then
                IOAssign.IO_ALLOCATION_CNTIN01(reg_start) = tblIn(reg_start)
                IOAssign.Update = 1
            End If
        Next

        sec_start = &H720
        strbuf = ReadIniString(PLC_FILE_SECTION_STR02, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 64), plcFilePath)
        For reg_start = 0 To IMG_IDX_TIMER_ON
            tblOut(reg_start) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_CNTOUT01(reg_start) <> tblOut(reg_start) Then
                IOAssign.IO_ALLOCATION_CNTOUT01(reg_start) = tblOut(reg_start)
                IOAssign.Update = 1
            End If
        Next

        sec_start = &H740
        ' Default length 16 covers the 4 extension inputs stored at tblIn offset 16.
        strbuf = ReadIniString(PLC_FILE_SECTION_STR03, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 16), plcFilePath)
        For reg_start = 0 To 3
            tblIn(reg_start + 16) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_EXIN01(reg_start) <> tblIn(reg_start + 16) Then
                IOAssign.IO_ALLOCATION_EXIN01(reg_start) = tblIn(reg_start + 16)
                IOAssign.Update = 1
            End If
        Next

        sec_start = &H750
        ' Default length 8 covers the 2 relay outputs stored at tblOut offset 16.
        strbuf = ReadIniString(PLC_FILE_SECTION_STR04, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 8), plcFilePath)
        For reg_start = 0 To 1
            tblOut(reg_start + 16) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_RY01(reg_start) <> tblOut(reg_start + 16) Then
                IOAssign.IO_ALLOCATION_RY01(reg_start) = tblOut(reg_start + 16)
                IOAssign.Update = 1
            End If
        Next

        sec_start = &H760
        strbuf = ReadIniString(PLC_FILE_SECTION_STR05, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 64), plcFilePath)
        For reg_start = 0 To IMG_IDX_TIMER_ON
            tblIn(reg_start + 20) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_RMIN01(reg_start) <> tblIn(reg_start + 20) Then
                IOAssign.IO_ALLOCATION_RMIN01(reg_start) = tblIn(reg_start + 20)
                IOAssign.Update = 1
            End If
        Next

        sec_start = &H780
        strbuf = ReadIniString(PLC_FILE_SECTION_STR06, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 64), plcFilePath)
        For reg_start = 0 To IMG_IDX_TIMER_ON
            ' This slice is placed at offset IMG_IDX_V_LINE_OFF, while Save reads the same section
            ' from tblOut offset 18; both offsets must name the same slots for the remote outputs
            ' to round-trip.
            tblOut(reg_start + IMG_IDX_V_LINE_OFF) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_RMOUT01(reg_start) <> tblOut(reg_start + IMG_IDX_V_LINE_OFF) Then
                IOAssign.IO_ALLOCATION_RMOUT01(reg_start) = tblOut(reg_start + IMG_IDX_V_LINE_OFF)
                IOAssign.Update = 1
            End If
        Next

        '-----------------------------------------------------------------------------
        idx = 36
        sec_start = &H7A0
        ' TCU inputs: 6 entries, 24-character default, tblIn offset 36.
        strbuf = ReadIniString(PLC_FILE_SECTION_STR07, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 24), plcFilePath)
        For reg_start = 0 To 5
            tblIn(reg_start + idx) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_TCU_IN01(reg_start) <> tblIn(reg_start + idx) Then
                IOAssign.IO_ALLOCATION_TCU_IN01(reg_start) = tblIn(reg_start + idx)
                IOAssign.Update = 1
            End If
        Next

        idx = 34
        sec_start = &H7B0
        strbuf = ReadIniString(PLC_FILE_SECTION_STR08, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 24), plcFilePath)
        For reg_start = 0 To 5
            tblOut(reg_start + idx) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_TCU_OUT01(reg_start) <> tblOut(reg_start + idx) Then
                IOAssign.IO_ALLOCATION_TCU_OUT01(reg_start) = tblOut(reg_start + idx)
                IOAssign.Update = 1
            End If
        Next

        idx = 42
        sec_start = &H7C0
        ' TCU extension inputs: 24 entries, 96-character default, tblIn offset 42; the outputs
        ' below use tblOut offset 40.
        strbuf = ReadIniString(PLC_FILE_SECTION_STR09, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 96), plcFilePath)
        For reg_start = 0 To 23
            tblIn(reg_start + idx) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_TCU_EXIN01(reg_start) <> tblIn(reg_start + idx) Then
                IOAssign.IO_ALLOCATION_TCU_EXIN01(reg_start) = tblIn(reg_start + idx)
                IOAssign.Update = 1
            End If
        Next

        idx = 40
        sec_start = &H7E0
        strbuf = ReadIniString(PLC_FILE_SECTION_STR10, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 96), plcFilePath)
        For reg_start = 0 To 23
            tblOut(reg_start + idx) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_TCU_EXOUT01(reg_start) <> tblOut(reg_start + idx) Then
                IOAssign.IO_ALLOCATION_TCU_EXOUT01(reg_start) = tblOut(reg_start + idx)
                IOAssign.Update = 1
            End If
        Next

        idx = 66
        sec_start = &H7A6
        ' TCU switch and LED groups: 3 entries each, 12-character defaults, at tblIn offset 66 and
        ' tblOut offset 64.
        strbuf = ReadIniString(PLC_FILE_SECTION_STR11, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 12), plcFilePath)
        For reg_start = 0 To 2
            tblIn(reg_start + idx) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_TCU_SW1(reg_start) <> tblIn(reg_start + idx) Then
                IOAssign.IO_ALLOCATION_TCU_SW1(reg_start) = tblIn(reg_start + idx)
                IOAssign.Update = 1
            End If
        Next

        idx = 64
        sec_start = &H7B6
        strbuf = ReadIniString(PLC_FILE_SECTION_STR12, PLC_FILE_REG_ADRRESS0 & sec_start.ToString("X4"), New String("0"c, 12), plcFilePath)
        For reg_start = 0 To 2
            tblOut(reg_start + idx) = Convert.ToUInt32(strbuf.Substring(reg_start * 4, 4), 16)
            If IOAssign.IO_ALLOCATION_TCU_LED1(reg_start) <> tblOut(reg_start + idx) Then
                IOAssign.IO_ALLOCATION_TCU_LED1(reg_start) = tblOut(reg_start + idx)
                IOAssign.Update = 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True only when the machine read succeeds and every group read from the machine
    ''' equals the sheet's assignment; any port or read failure or the first mismatch returns False.
    ''' Pass noOpenClose = True when the caller already holds the port open, so this method neither
    ''' opens nor closes it.
    ''' </summary>
    Private Function SheetIOAssign_Verify(Optional ByVal noOpenClose As Boolean = False) As Boolean

        Dim verifyOk As Boolean = False
        Dim strIOAssignVer As STR_IOASSIGN
        Dim strIOAssignMach As STR_IOASSIGN
        Dim idx As Integer
        Dim rtn As Boolean
        Dim rtn2 As Integer
        Dim achk As mbIoAssign

        strIOAssignVer = New STR_IOASSIGN
        strIOAssignVer.Init()
        ' The sheet's current assignment is captured once before the port is touched and is the
        ' reference for every comparison.
        Call ioAssignGet(strIOAssignVer)
        strIOAssignMach = New STR_IOASSIGN
        strIOAssignMach.Init()

        ' The form's close button stays disabled for the whole exchange and is re-enabled on every
        ' path, including a failed port open.
        DisableCloseButton = True
        rtn = True
        If noOpenClose = False Then
            rtn = ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False)
        End If
        ' If the port cannot be opened, none of the busy, blink or close steps run and the result
        ' stays False.
        If rtn Then 'Exist machine
            Call End_KeyMacro_Alarm(GL_System.Project(PIdx), 0)
            ' Marks the port busy for this form and spindle; ReleasePortBusy at VerifyEnd undoes
            ' it on every path that reaches here.
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_10" & SIdx.ToString("00"))

            LabelMoniCol.StartBlink()

            Dim machineName As String
            Dim adrs As Integer

            machineName = GL_System.Project(PIdx).Name
            ' The read uses the code address from the selected spindle's parameters, but the
            ' Modbus handle of spindle 0.
            adrs = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
            achk = New mbIoAssign(GL_System.Project(PIdx).Spindle(0).pMbHnr, IoSlaveStanby)
            rtn2 = achk.ReadIoAssign(adrs)
            ' PortError post-processes the read result; only a value of 1 leads to the comparison.
            rtn2 = PortError(rtn2, adrs, machineName)
            If rtn2 = 1 Then

                ' Check Machine And PCIni Data
                For idx = 0 To 15 Step 1
                    ' Machine values are converted with IOAssignCtrlToIO, passing 0 for input
                    ' groups and 1 for output groups, before being compared with the sheet's
                    ' values.
                    strIOAssignMach.IO_ALLOCATION_CNTIN01(idx) = IOAssignCtrlToIO(achk.Item.CntIn(idx), 0)
                    ' The first mismatch jumps straight to cleanup with verifyOk still False, so
                    ' the rest of the groups are never read or compared.
                    If strIOAssignMach.IO_ALLOCATION_CNTIN01(idx) <> strIOAssignVer.IO_ALLOCATION_CNTIN01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 15 Step 1
                    strIOAssignMach.IO_ALLOCATION_CNTOUT01(idx) = IOAssignCtrlToIO(achk.Item.CntOut(idx), 1)
                    If strIOAssignMach.IO_ALLOCATION_CNTOUT01(idx) <> strIOAssignVer.IO_ALLOCATION_CNTOUT01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 3 Step 1
                    strIOAssignMach.IO_ALLOCATION_EXIN01(idx) = IOAssignCtrlToIO(achk.Item.ExIn(idx), 0)
                    If strIOAssignMach.IO_ALLOCATION_EXIN01(idx) <> strIOAssignVer.IO_ALLOCATION_EXIN01(idx) Then GoTo VerifyEnd
                Next
                ' The machine reports the two relays as separate fields, mapped here to RY01(0)
                ' and RY01(1).
                strIOAssignMach.IO_ALLOCATION_RY01(0) = IOAssignCtrlToIO(achk.Item.RY01, 1)
                If strIOAssignMach.IO_ALLOCATION_RY01(0) <> strIOAssignVer.IO_ALLOCATION_RY01(0) Then GoTo VerifyEnd
                strIOAssignMach.IO_ALLOCATION_RY01(1) = IOAssignCtrlToIO(achk.Item.RY02, 1)
                If strIOAssignMach.IO_ALLOCATION_RY01(1) <> strIOAssignVer.IO_ALLOCATION_RY01(1) Then GoTo VerifyEnd
                For idx = 0 To 15 Step 1
                    strIOAssignMach.IO_ALLOCATION_RMIN01(idx) = IOAssignCtrlToIO(achk.Item.RmIn(idx), 0)
                    If strIOAssignMach.IO_ALLOCATION_RMIN01(idx) <> strIOAssignVer.IO_ALLOCATION_RMIN01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 15 Step 1
                    strIOAssignMach.IO_ALLOCATION_RMOUT01(idx) = IOAssignCtrlToIO(achk.Item.RmOut(idx), 1)
                    If strIOAssignMach.IO_ALLOCATION_RMOUT01(idx) <> strIOAssignVer.IO_ALLOCATION_RMOUT01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 5 Step 1
                    strIOAssignMach.IO_ALLOCATION_TCU_IN01(idx) = IOAssignCtrlToIO(achk.Item.TcuIn(idx), 0)
                    If strIOAssignMach.IO_ALLOCATION_TCU_IN01(idx) <> strIOAssignVer.IO_ALLOCATION_TCU_IN01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 5 Step 1
                    strIOAssignMach.IO_ALLOCATION_TCU_OUT01(idx) = IOAssignCtrlToIO(achk.Item.TcuOut(idx), 1)
                    If strIOAssignMach.IO_ALLOCATION_TCU_OUT01(idx) <> strIOAssignVer.IO_ALLOCATION_TCU_OUT01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 23 Step 1
                    strIOAssignMach.IO_ALLOCATION_TCU_EXIN01(idx) = IOAssignCtrlToIO(achk.Item.TcuExIn(idx), 0)
                    If strIOAssignMach.IO_ALLOCATION_TCU_EXIN01(idx) <> strIOAssignVer.IO_ALLOCATION_TCU_EXIN01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 23 Step 1
                    strIOAssignMach.IO_ALLOCATION_TCU_EXOUT01(idx) = IOAssignCtrlToIO(achk.Item.TcuExOut(idx), 1)
                    If strIOAssignMach.IO_ALLOCATION_TCU_EXOUT01(idx) <> strIOAssignVer.IO_ALLOCATION_TCU_EXOUT01(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 2 Step 1
                    strIOAssignMach.IO_ALLOCATION_TCU_SW1(idx) = IOAssignCtrlToIO(achk.Item.TcuSw(idx), 0)
                    If strIOAssignMach.IO_ALLOCATION_TCU_SW1(idx) <> strIOAssignVer.IO_ALLOCATION_TCU_SW1(idx) Then GoTo VerifyEnd
                Next
                For idx = 0 To 2 Step 1
                    strIOAssignMach.IO_ALLOCATION_TCU_LED1(idx) = IOAssignCtrlToIO(achk.Item.TcuLed(idx), 1)
                    If strIOAssignMach.IO_ALLOCATION_TCU_LED1(idx) <> strIOAssignVer.IO_ALLOCATION_TCU_LED1(idx) Then GoTo VerifyEnd
                Next
                ' Reached only after all groups matched.
                verifyOk = True
            Else
                verifyOk = False
            End If
' Shared cleanup for success, mismatch and read failure: release the busy mark, close the port
' only if this method opened it, then stop the label blink.
VerifyEnd:
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            If noOpenClose = False Then
                Call ProjectPortClose(GL_System.Project(PIdx), 0, True)
            End If
            LabelMoniCol.StopBlink()
        End If
        DisableCloseButton = False

        Return verifyOk
    End Function

    ''' <summary>
    ''' Hides rows of the input and output I/O sheets whose entries are marked unused; it only hides
    ''' rows and never shows one again.
    ''' </summary>
    Private Sub SheetIOAssign_RemoveUserCoilAndPlcTimer()
        Dim idx As Integer

        With FpSpread_SheetINIO
            For idx = 0 To .RowCount - 1 Step 1
                ' The loop stops at the shorter of the sheet's row count and the entry array, so
                ' extra rows on either side are ignored.
                If idx >= geoSTR_VIO_IN.Length Then Exit For
                ' iNotUsed = 1 always hides the row; iNotUsed = 3 hides it only when the project's
                ' file version is below 3.
                If geoSTR_VIO_IN(idx).iNotUsed = 1 Then
                    .Rows(idx).Visible = False
                ElseIf geoSTR_VIO_IN(idx).iNotUsed = 3 AndAlso GL_System.Project(PIdx).isFileVer < 3 Then
                    .Rows(idx).Visible = False
                End If
            Next

        End With
        With FpSpread_SheetOUTIO
            For idx = 0 To .RowCount - 1 Step 1
                If idx >= geoSTR_VIO_OUT.Length Then Exit For
                If geoSTR_VIO_OUT(idx).iNotUsed = 1 Then
                    .Rows(idx).Visible = False
                ElseIf geoSTR_VIO_OUT(idx).iNotUsed = 3 AndAlso GL_System.Project(PIdx).isFileVer < 3 Then
                    .Rows(idx).Visible = False
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Asks for a save path, defaulting to a name built from the start-up file pattern, then
    ''' records the chosen path as the project's and start-up I/O file and writes the tables to it.
    ''' </summary>
    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim tmpSaveFileName As String = GL_StartIni.FILE_FILEDIRECTORY
        Dim fileName As String
        Dim initPath As String
        Dim ext As String

        ' Every ".hnr2a/.hnr2b/.hnr2c" in the pattern becomes "_NN" plus the I/O extension, where
        ' NN is the 1-based spindle number: SIdx = 0 gives "_01".
        ext = "_" & (SIdx + 1).ToString("00") & IO_FILE_EXTENTION
        tmpSaveFileName = tmpSaveFileName.Replace(".hnr2a", ext)
        tmpSaveFileName = tmpSaveFileName.Replace(".hnr2b", ext)
        tmpSaveFileName = tmpSaveFileName.Replace(".hnr2c", ext)
        ' The "*INIT*" placeholder in the file name becomes the project name.
        tmpSaveFileName = tmpSaveFileName.Replace("*INIT*", GL_System.Project(PIdx).Name)

        initPath = GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_IOALLOC)
        ' Ensures the folder ends with a backslash so that appending "*INIT*.*" yields a path
        ' inside the folder of the current I/O file.
        If Strings.Right(initPath, 1) <> "\" Then
            initPath = initPath & "\"
        End If
        fileName = initPath & "*INIT*.*"

        ' Any result other than 1 from the dialog cancels without saving; after it, fileName is
        ' used as the selected path.
        If SaveFileNameSelect(Me, gCommonMsgData(IMG_IDX_V_LINE_ON), fileName, tmpSaveFileName) <> 1 Then Exit Sub
        GL_System.Project(PIdx).iniFile.FILE_IOALLOC = fileName
        ' Unlike loading, saving also updates the start-up record, so the next Load dialog starts
        ' from this file.
        GL_StartIni.FILE_IOALLOC = GL_System.Project(PIdx).iniFile.FILE_IOALLOC
        Call SheetIOAssign_Save(fileName)

    End Sub

    ''' <summary>
    ''' Same action as Button_Save_Click.
    ''' </summary>
    Private Sub btnFileSave_OutPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Button_Save_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Asks for confirmation when chgMsgOn is set, lets the user pick an I/O file, loads it into
    ''' the tables and a freshly initialised record, pushes that record to the sheet and marks the
    ''' assignment as changed.
    ''' </summary>
    Private Sub Button_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim loadFileName As String = ""
        Dim strIOAssignFileVer As STR_IOASSIGN

        strIOAssignFileVer = New STR_IOASSIGN

        If chgMsgOn Then
            If gMsgOut(44, "") <> MsgBoxResult.Yes Then Exit Sub
        End If

        ' Any dialog result other than 1 cancels; the dialog starts from the start-up I/O file
        ' path, which this method does not update.
        If OpenFileNameSelect(Me, gCommonMsgData(IMG_IDX_V_LINE_ON), loadFileName, GL_StartIni.FILE_IOALLOC) <> 1 Then Exit Sub
        GL_System.Project(PIdx).iniFile.FILE_IOALLOC = loadFileName
        ' Init runs before Load, so Update in the record reflects differences from the initialised
        ' values, not from the sheet.
        strIOAssignFileVer.Init()
        Call SheetIOAssign_Load(loadFileName, strIOAssignFileVer)
        Call ioAssignPut(strIOAssignFileVer)
        IoAssignChanged(True)

    End Sub
    ''' <summary>
    ''' Same action as Button_Load_Click.
    ''' </summary>
    Private Sub btnFileRoad_OutPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Button_Load_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each Enter handler below activates the form that contains its own named spread control,
    ''' ignoring sender; they differ only in that control.
    ''' </summary>
    Private Sub FpSpreadAssignedInp_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadAssignedInp
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadAssignedOut_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadAssignedOut
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadCmtExtInp_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadCmtExtInp
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadCmtExtOut_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadCmtExtOut
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadCmtIntInp_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadCmtIntInp
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadCmtIntOut_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadCmtIntOut
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadExtIoInp_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadExtIoInp
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadExtIoOut_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadExtIoOut
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadIntIoInp_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadIntIoInp
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadIntIoOut_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadIntIoOut
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadLadder_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadLadder
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadSheetIN_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadSheetIN
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadSheetINIO_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadSheetINIO
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadSheetOUT_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadSheetOUT
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

    Private Sub FpSpreadSheetOUTIO_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FPSpr As Control = FpSpreadSheetOUTIO
        Dim Frms As Form
        Frms = FPSpr.FindForm
        Frms.Activate()
    End Sub

End Class
