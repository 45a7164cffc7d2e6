' Serves as the base for the statistics and system error helpers, keeping the mbHnr2K handle and
' the register image pData. Its methods read values from pData after each request to the device.
' Coil writes set the value in pData, then send a single-coil write. WaitCoilFlagOff polls a coil
' until it reads 0, which is how the clear and forced-write sequences detect completion. In
' FileSystemMode the write, wait and fastening-check methods return success without contacting the
' device, and the public AbortReq flag lets a caller stop polling loops here and in derived
' classes.
Option Explicit On

Imports Modbus
Imports Modbus.modMbRegister

Public Class mbStsCheck
    Implements IDisposable

    ''' <summary>
    ''' Return codes shared by the check methods and derived classes: 1 for success, 0 for a failed
    ''' request, negatives for specific states such as FASTENING and NOT_READ.
    ''' </summary>
    Public Const OK As Integer = 1
    Public Const NG As Integer = 0
    Public Const FASTENING As Integer = -1
    Public Const WRITING As Integer = -2
    Public Const NOT_READ As Integer = -3
    Public Const PARAM_ERR As Integer = -4
    Public Const NO_DATA As Integer = -5

    ''' <summary>
    ''' A caller sets this to stop WaitCoilFlagOff and the sample-reading loops; whichever loop sees
    ''' it clears it.
    ''' </summary>
    Public AbortReq As Boolean = False

    ''' <summary>
    ''' pData is the register image read after each pMbHnr request; the entity classes in derived
    ''' types decode from it too.
    ''' </summary>
    Friend pMbHnr As mbHnr2K
    Friend pData As modMbRegister

    'コードレスから読み込むときに使うID
    Public Const CORDLESS_ID As Integer = 101

    Public LogMsg As String
    'IDisposable
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        Me.pMbHnr = mbHnr

        ' For ordinary ids the image is the one mbHnr2K returns for that id; for CORDLESS_ID this
        ' instance builds its own image instead.
        If id <> CORDLESS_ID Then
            Me.pData = Me.pMbHnr.GetMbRegister(id)
        Else
            'インスタンス生成がコードレス読み込みから呼ばれている時
            If Me.pData IsNot Nothing Then
                'tryしている最中の場合はpDataを引き継ぐ
                Me.pData = New modMbRegister(Me.pData.Coil.Length, Me.pData.ISts.Length, Me.pData.IReg.Length, Me.pData.HReg.Length, Me.pData.ExMF.GetLength(0), Me.pData.ExMF.GetUpperBound(1))
            Else
                '最初の生成時はpData＝Nothing
                Me.pData = New modMbRegister(65535, 65535, 65535, 65535, 100, 65535)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Replaces LogMsg with one line: timestamp with milliseconds, tab, [module --&gt; function],
    ''' tab, the text and CRLF. Only the latest message is kept.
    ''' </summary>
    Protected Friend Sub MakeLogMsg(ByVal ModuleNm As String, ByVal FunctionNm As String, ByVal OutPutStr As String)
        Dim nowTime As Date = Date.Now
        LogMsg = nowTime.ToString("yyyy-MM-dd HH:mm:ss ") & nowTime.Millisecond.ToString("000") & vbTab & "[" & ModuleNm & " --> " & FunctionNm & "]" & vbTab & OutPutStr & vbCrLf
    End Sub

    '==== 状態フラグの書込み関連 ====================================================================================================

    ''' <summary>コイル書込み：状態フラグをONにする</summary>
    ''' <returns>1:OK 0:コマンド送信失敗</returns>
    Public Function WriteCoilFlagOn(ByVal id As Integer, ByVal flag As Integer) As Integer
        ' In FileSystemMode nothing is sent and pData is left unchanged.
        If pMbHnr.FileSystemMode Then
            Return 1
        End If

        WriteCoilFlagOn = 0

        ' The value is stored in pData before WriteCoilSingle, which is given only the id and coil
        ' number. If the send fails, pData keeps the new value anyway.
        Me.pData.Coil(flag).Value = 1
        If Not pMbHnr.WriteCoilSingle(id, flag) Then Exit Function

        WriteCoilFlagOn = 1
    End Function

    ''' <summary>コイル書込み：状態フラグをOFFにする</summary>
    ''' <returns>1:OK 0:コマンド送信失敗</returns>
    Public Function WriteCoilFlagOff(ByVal id As Integer, ByVal flag As Integer) As Integer
        If pMbHnr.FileSystemMode Then
            Return 1
        End If

        WriteCoilFlagOff = 0

        Me.pData.Coil(flag).Value = 0
        If Not pMbHnr.WriteCoilSingle(id, flag) Then Exit Function

        WriteCoilFlagOff = 1
    End Function

    ''' <summary>コイル書込み：強制締結でフラグをONにする</summary>
    ''' <returns>1:OK 0:コマンド送信失敗</returns>
    Public Function WriteCoilFlagOnByForced(ByVal id As Integer, ByVal flag As Integer) As Integer
        ' The sequence sets coil 351, then polls input register 2816 every 100 ms, up to 31 reads,
        ' until it reads 4 or a read fails. It then writes the target coil, clears coil 351 and
        ' waits for it to read 0. Neither the first write to 351 nor the polling outcome affects
        ' the result; the final wait and the target write must both succeed for 1.
        WriteCoilFlagOnByForced = 0

        If pMbHnr.FileSystemMode Then
            Return 1
        End If

        Dim retReadCoil As Integer = 0
        Dim readhnr As Integer = 0

        WriteCoilFlagOn(id, 351)           '>>>補正開始指令
        For ii = 0 To 30
            retReadCoil = pMbHnr.ReadInputRegMulti(id, 2816, 2)
            If retReadCoil = 0 Then Exit For

            readhnr = Me.pData.IReg(2816).Value
            If Me.pData.IReg(2816).Value Then
                If Me.pData.IReg(2816).Value = 4 Then Exit For
            End If

            System.Threading.Thread.Sleep(100)
        Next

        ' The target flag write and the final wait on coil 351 both decide the return value.
        Dim retFlag As Integer = WriteCoilFlagOn(id, flag)

        WriteCoilFlagOff(id, 351)          '>>>補正開始指令(ON)の後OFFすると補正実行→再度補正開始指令が来ないと更新されない様子
        ' Coil 351 is cleared and waited on before the target result is checked, so the cleanup
        ' runs even when the target write failed.
        If WaitCoilFlagOff(id, 351) = 0 Then Exit Function
        If retFlag = 0 Then Exit Function

        WriteCoilFlagOnByForced = 1
    End Function

    ''' <summary>コイル書込み：強制締結でフラグをOFFにする</summary>
    ''' <returns>1:OK 0:コマンド送信失敗</returns>
    Public Function WriteCoilFlagOffByForced(ByVal id As Integer, ByVal flag As Integer) As Integer
        ' Follows the same sequence as WriteCoilFlagOnByForced, except that the target coil is
        ' written 0.
        WriteCoilFlagOffByForced = 0

        If pMbHnr.FileSystemMode Then
            Return 1
        End If

        Dim retReadCoil As Integer = 0
        Dim readhnr As Integer = 0

        WriteCoilFlagOn(id, 351)           '>>>補正開始指令
        For ii = 0 To 30
            retReadCoil = pMbHnr.ReadInputRegMulti(id, 2816, 2)
            If retReadCoil = 0 Then Exit For

            readhnr = Me.pData.IReg(2816).Value
            If Me.pData.IReg(2816).Value Then
                If Me.pData.IReg(2816).Value = 4 Then Exit For
            End If

            System.Threading.Thread.Sleep(100)
        Next

        Dim retFlag As Integer = WriteCoilFlagOff(id, flag)

        WriteCoilFlagOff(id, 351)          '>>>補正開始指令(ON)の後OFFすると補正実行→再度補正開始指令が来ないと更新されない様子
        If WaitCoilFlagOff(id, 351) = 0 Then Exit Function
        If retFlag = 0 Then Exit Function

        WriteCoilFlagOffByForced = 1
    End Function

    '==== 状態フラグの書込み終了待ち関連 ====================================================================================================

    ''' <summary>状態フラグがOFFになるまで待つ</summary>
    ''' <returns>1:OFFになった 0:中断、もしくは読み込み失敗</returns>
    Public Function WaitCoilFlagOff(ByVal id As Integer, ByVal flag As Integer) As Integer
        If pMbHnr.FileSystemMode Then
            Return 1
        End If

        WaitCoilFlagOff = 0

        ' The loop has no count limit: only a coil value of 0, a ReadCoilSingle result of -1 or
        ' AbortReq ends it. DoEvents between the 500 ms sleeps lets pending UI messages run, so a
        ' UI handler can set AbortReq.
        Do
            If AbortReq Then
                AbortReq = False
                Exit Do
            End If

            If pMbHnr.ReadCoilSingle(id, flag) = -1 Then
                Exit Do
            End If

            If Me.pData.Coil(flag).Value = 0 Then
                WaitCoilFlagOff = 1
                Exit Do
            End If

            Threading.Thread.Sleep(500)
            System.Windows.Forms.Application.DoEvents()
        Loop

    End Function

    '==== 状態フラグの読込み関連 ====================================================================================================

    ''' <summary>システムステータスの締結実行中をチェックする</summary>
    ''' <returns>1:非締結中（OK） -1:締結実行中 0:読込みエラー</returns>
    Public Function CheckFastenExecFlag(ByVal id As Integer, Optional ByVal forceExec As Boolean = False) As Integer
        CheckFastenExecFlag = 0

        If pMbHnr.FileSystemMode Then
            Return 1
        End If

        ' Without forceExec this returns OK without reading. With it, a nonzero input register 15
        ' returns FASTENING and a failed read returns 0.
        If Not forceExec Then
            CheckFastenExecFlag = OK    '強制書込みでない処理の場合は失敗なしでOK返し
            Exit Function
        End If

        If pMbHnr.ReadInputRegMulti(id, 15, 1) <> 1 Then Exit Function

        If Me.pData.IReg(15).Value Then
            CheckFastenExecFlag = FASTENING
            Exit Function
        End If

        CheckFastenExecFlag = OK
    End Function

    ''' <summary>指定されたIDのスピンドルステータスを読み込む</summary>
    ''' <returns>0～255（スピンドルステータス） or NOT_READ（読み込み失敗）</returns>
    Public Function CheckSpindleStatus(ByVal id As Integer) As Integer
        CheckSpindleStatus = NOT_READ

        Const LENG As Integer = 2
        Dim isLeng As Integer

        ' Registers 1546 and 1547 are fetched in one request; anything other than a 2-register
        ' read leaves NOT_READ.
        isLeng = pMbHnr.ReadInputRegMulti(id, 1546, LENG)
        If isLeng <> LENG Then Exit Function

        ' Registers 1546 and 1547 must agree. A mismatch returns NOT_READ.
        If Me.pData.IReg(1546).Value <> Me.pData.IReg(1547).Value Then
            CheckSpindleStatus = NOT_READ
            Exit Function
        End If

        CheckSpindleStatus = Me.pData.IReg(1546).Value

    End Function

    ''' <summary>キャリブレーションコントロールのON/OFFがONか否かを調べる？</summary>
    ''' <returns>コイル259.Status</returns>
    Public Function CheckCalControlOnStatus(ByVal id As Integer) As Integer
        CheckCalControlOnStatus = NOT_READ

        ' A ReadCoilSingle result of -1 counts as a failed read and returns NOT_READ (-3);
        ' otherwise the coil value from pData is returned.
        If pMbHnr.ReadCoilSingle(id, 259) = -1 Then Exit Function

        CheckCalControlOnStatus = Me.pData.Coil(259).Value

    End Function

    ''' <summary>ワイヤレスの通信状態を調べる</summary>
    ''' <returns>１：通信中でない 0：通信中 -3:読込失敗</returns>
    Public Function CheckWirelessCommStatus(ByVal id As Integer) As Integer
        CheckWirelessCommStatus = NOT_READ
        Dim leng As Integer = 2
        ' Two input statuses from 209 are read, but only the value at 209 is returned.
        If pMbHnr.ReadInputStsMulti(id, 209, leng) <> leng Then Exit Function
        CheckWirelessCommStatus = Me.pData.ISts(209).Value

    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only records that Dispose ran; no handle or register image is released here.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Visual Basic によって追加されたコードは、破棄可能なパターンを正しく実装できるようにする
    ' ために用意されています。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
