' Reads the system error list from input registers and clears it with a coil sequence. ReadSysErr
' fetches a two-register header at 513 and decides how many 16-register records are valid. It
' reads those records in one request from 528 and builds SysErrEntity objects, walking back from
' the index in register 513 and wrapping at 49. Item then returns them by 1-based position.
' InitSysErr uses the same lock, set, wait and release order as the statistics clear, with coil
' 288.
Option Explicit On

Imports Modbus
Imports Modbus.modMbRegister

Partial Public Class mbSysErr
    Inherits mbStsCheck

    ''' <summary>
    ''' Filled by ReadSysErr; a later failed read sets pNumSysErr to 0 but leaves the previous array
    ''' in place for Item.
    ''' </summary>
    Private pArrSysErr() As SysErrEntity
    Private pNumSysErr As Integer = 0

    ''' <summary>コンストラクタ</summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    ''' <summary>指定されたIDのシステムエラーリストをレジスタから取得する</summary>
    ''' <returns>取得した件数（取得できなかった場合0）</returns>
    Public Function ReadSysErr(ByVal id As Integer) As Integer
        Const LENG_HEAD As Integer = 2
        Const LENG_ONE As Integer = 16
        Dim isLeng As Integer

        isLeng = pMbHnr.ReadInputRegMulti(id, 513, LENG_HEAD)

        If isLeng <> LENG_HEAD Then
            pNumSysErr = 0
            Return pNumSysErr
        End If

        ' Register 514 equal to 1 is treated as a full ring of 50 records; otherwise register 513
        ' gives the count.
        If Me.pData.IReg(514).Value = 1 Then
            pNumSysErr = 50
        Else
            pNumSysErr = Me.pData.IReg(513).Value
        End If

        ' Each record is 16 registers, so a full ring asks for 800 registers starting at 528.
        Dim lengErr As Integer = LENG_ONE * pNumSysErr
        isLeng = pMbHnr.ReadInputRegMulti(id, 528, lengErr)

        If isLeng <> lengErr Then
            pNumSysErr = 0
            Return pNumSysErr
        End If

        ReDim pArrSysErr(pNumSysErr - 1)

        Dim idx As Integer

        ' The walk starts just below the index in register 513 and wraps from 0 to 49. Example:
        ' index 3 with a full ring gives records 2, 1, 0, 49 and so on down to 3; index 3 without
        ' the wrap flag gives 2, 1, 0.
        idx = Me.pData.IReg(513).Value
        For ii As Integer = 0 To pNumSysErr - 1
            idx = idx - 1
            If idx < 0 Then idx = 49

            ' Each record begins 16 registers after the previous one, relative to the
            ' INPUT_SYS_ERR01 positions.
            Dim ptr As Integer = LENG_ONE * idx
            pArrSysErr(ii) = New SysErrEntity(Me.pData, ptr)
        Next

        Return pNumSysErr
    End Function

    ''' <summary>保持しているシステムエラーリストからidx番目のシステムエラーを返す</summary>
    ''' <param name="idx">番号（１～）</param>
    ''' <returns>システムエラー(SysErrEntity)</returns>
    Public Function Item(ByVal idx As Integer) As SysErrEntity
        ' The position is 1-based. A value outside 1 to the array length throws, and before the
        ' first successful ReadSysErr the array is Nothing.
        Return pArrSysErr(idx - 1)
    End Function

    ''' <summary>システムエラーリストを初期化する</summary>
    ''' <param name="id">対象のID</param>
    ''' <returns>1:成功 0:失敗</returns>
    Public Function InitSysErr(ByVal id As Integer) As Integer
        Const COIL_LOCK As Integer = 83
        Const COIL_CLR_SYS_ERR As Integer = 288

        ' The steps run in the same order as ClearAllStat: fastening check, lock coil 83 on, coil
        ' 288 on, wait for 288 to read 0, then lock off. A failure on coil 288 releases the lock
        ' before returning 0.
        Dim ret As Integer = CheckFastenExecFlag(id)

        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

        If WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If
        If WriteCoilFlagOn(id, COIL_CLR_SYS_ERR) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_CLR_SYS_ERR")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If WaitCoilFlagOff(id, COIL_CLR_SYS_ERR) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_CLR_SYS_ERR")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            Return 0
        End If

        Return 1
    End Function

    ''' <summary>システムエラー情報を表すEntity</summary>
    Partial Public Class SysErrEntity
        Private mDateAndTime As DateTime
        Private mErrorCode As Integer
        Private mToolSerial As String

        ''' <summary>
        ''' Decodes the 16-register record at ptr past INPUT_SYS_ERR01_YEAR_MONTH: the date one byte
        ''' per field (year from 2000), the error number, then the Shift_JIS tool serial, which ends
        ''' at the first &amp;H00 or &amp;HFF byte. An impossible date gives Nothing.
        ''' </summary>
        Public Sub New(ByVal reg As modMbRegister, ByVal ptr As Integer)
            Dim ym As IRegEntity = reg.IReg(INPUT_SYS_ERR01_YEAR_MONTH + ptr)
            Dim dh As IRegEntity = reg.IReg(INPUT_SYS_ERR01_DAY_HOUR + ptr)
            Dim ms As IRegEntity = reg.IReg(INPUT_SYS_ERR01_MINUTE_SECOND + ptr)
            Try
                mDateAndTime = New DateTime(2000 + ym.HiByte, ym.LoByte, dh.HiByte, dh.LoByte, ms.HiByte, ms.LoByte)
            Catch ex As Exception
                mDateAndTime = Nothing
            End Try
            mErrorCode = reg.IReg(INPUT_SYS_ERR01_NUMBER + ptr).Value

            ' Each register holds two bytes, high byte first, so the buffer has room for
            ' INPUT_SYS_ERR01_TOOL_SERIAL_NO_LEN * 2 bytes.
            Dim buf(INPUT_SYS_ERR01_TOOL_SERIAL_NO_LEN * 2 - 1) As Byte
            Dim cnt As Integer = 0
            For i As Integer = 0 To INPUT_SYS_ERR01_TOOL_SERIAL_NO_LEN * 2 - 1
                Dim r As IRegEntity = reg.IReg(INPUT_SYS_ERR01_TOOL_SERIAL_NO + ptr + i \ 2)
                ' An even i takes the high byte and an odd i the low byte of the same register.
                Dim c As Byte = IIf(i Mod 2 = 0, r.HiByte, r.LoByte)
                If c = 0 Or c = &HFF Then Exit For
                buf(cnt) = c
                cnt += 1
            Next
            ' Only the bytes before the first terminator are decoded; a serial that fills the
            ' whole field has no terminator and uses every byte.
            mToolSerial = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(buf, 0, cnt)
        End Sub

        Public ReadOnly Property DateAndTime() As DateTime
            Get
                Return mDateAndTime
            End Get
        End Property
        Public ReadOnly Property ErrorCode() As Integer
            Get
                Return mErrorCode
            End Get
        End Property
        Public ReadOnly Property ToolSerial() As String
            Get
                Return mToolSerial
            End Get
        End Property
    End Class

End Class
