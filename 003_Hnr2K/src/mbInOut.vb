''' <summary>
''' Keeps local copies of a controller's output coils and input statuses as groups of InOutEntity
''' flags. ReadCoil reads two coil ranges, copies six groups out of pData.Coil and records the
''' controller id in pID. Callers change flags through the Coil accessors, and WriteCoil copies them
''' back into pData and sends six ranges to that controller. ReadInput reads two input status ranges
''' into six more groups but does not set pID, so WriteCoil depends on ReadCoil alone. Every
''' accessor indexes from 0.
''' </summary>
Public Class mbInOut
    Inherits mbStsCheck
    Public Class InOutEntity
        Private mStatus As Byte
        Public Property Status() As Byte
            Get
                Return mStatus
            End Get
            Set(ByVal Value As Byte)
                ' Any nonzero value is stored as 1, so Status is always 0 or 1; for example, 5
                ' becomes 1.
                If Value > 0 Then
                    Value = 1
                End If
                mStatus = Value
            End Set
        End Property
    End Class

#Region "Private variables"
    ' Memory of the output signal
    Private pCoilOut(15) As InOutEntity
    ''' <summary>
    ''' Array bounds are upper indexes, so the output groups hold 16, 2, 16, 6, 3 and 24 flags; the
    ''' literal counts in WriteCoil match these lengths.
    ''' </summary>
    Private pCoilRelayOut(1) As InOutEntity
    Private pCoilRemoteOut(15) As InOutEntity
    Private pCoilTcuOut(5) As InOutEntity
    Private pCoilTcuLed(2) As InOutEntity
    Private pCoilTcuExOut(23) As InOutEntity

    ' Memory of the input signal
    Private pInputIn(15) As InOutEntity
    ''' <summary>
    ''' The input groups hold 16, 4, 16, 6, 3 and 24 flags.
    ''' </summary>
    Private pInputExIn(3) As InOutEntity
    Private pInputRemoteIn(15) As InOutEntity
    Private pInputTcuIn(5) As InOutEntity
    Private pInputTcuSw(2) As InOutEntity
    Private pInputTcuExIn(23) As InOutEntity

    ' Remember the status EP Controller
    Private pID As Integer = -1
#End Region

    ''' <summary>
    ''' Fills every group with a fresh entity set to 0, so the accessors return usable objects
    ''' before any read.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)

        For i As Integer = 0 To pCoilOut.Length - 1
            pCoilOut(i) = New InOutEntity
        Next
        For i As Integer = 0 To pCoilRelayOut.Length - 1
            pCoilRelayOut(i) = New InOutEntity
        Next
        For i As Integer = 0 To pCoilRemoteOut.Length - 1
            pCoilRemoteOut(i) = New InOutEntity
        Next
        For i As Integer = 0 To pCoilTcuOut.Length - 1
            pCoilTcuOut(i) = New InOutEntity
        Next
        For i As Integer = 0 To pCoilTcuLed.Length - 1
            pCoilTcuLed(i) = New InOutEntity
        Next
        For i As Integer = 0 To pCoilTcuExOut.Length - 1
            pCoilTcuExOut(i) = New InOutEntity
        Next
        For i As Integer = 0 To pInputIn.Length - 1
            pInputIn(i) = New InOutEntity
        Next
        For i As Integer = 0 To pInputExIn.Length - 1
            pInputExIn(i) = New InOutEntity
        Next
        For i As Integer = 0 To pInputRemoteIn.Length - 1
            pInputRemoteIn(i) = New InOutEntity
        Next
        For i As Integer = 0 To pInputTcuIn.Length - 1
            pInputTcuIn(i) = New InOutEntity
        Next
        For i As Integer = 0 To pInputTcuSw.Length - 1
            pInputTcuSw(i) = New InOutEntity
        Next
        For i As Integer = 0 To pInputTcuExIn.Length - 1
            pInputTcuExIn(i) = New InOutEntity
        Next
    End Sub

#Region "Public functions"
    ''' <summary>
    ''' Returns 0 if either range comes back short and OK after copying; pID changes only on
    ''' success.
    ''' </summary>
    Public Function ReadCoil(ByVal id As Integer) As Integer
        Dim cnt As Integer
        Dim adr As Integer
        Dim readCnt As Integer

        ' Signal of the coil and the relay.
        cnt = 64
        ' Both ranges are read before any local flag changes, so a failed read leaves every group
        ' as it was.
        adr = 0
        readCnt = pMbHnr.ReadCoilMulti(id, adr, cnt)
        If readCnt <> cnt Then
            Return 0
        End If

        ' Status of a TCU control.
        cnt = 48
        adr = 1024
        readCnt = pMbHnr.ReadCoilMulti(id, adr, cnt)
        If readCnt <> cnt Then
            Return 0
        End If

        ' Set a coil of coil & relay.
        For i As Integer = 0 To pCoilOut.Length - 1
            ' Each flag is copied from pData at its group's start constant plus its position, and
            ' Status reduces the value to 0 or 1.
            pCoilOut(i).Status = pData.Coil(COIL_OUT01 + i).Value
        Next
        For i As Integer = 0 To pCoilRelayOut.Length - 1
            pCoilRelayOut(i).Status = pData.Coil(COIL_RELAY_OUT01 + i).Value
        Next
        For i As Integer = 0 To pCoilRemoteOut.Length - 1
            pCoilRemoteOut(i).Status = pData.Coil(COIL_REMOTE_OUT01 + i).Value
        Next
        For i As Integer = 0 To pCoilTcuOut.Length - 1
            pCoilTcuOut(i).Status = pData.Coil(COIL_TCU_CONTROL_OUT1 + i).Value
        Next
        For i As Integer = 0 To pCoilTcuLed.Length - 1
            pCoilTcuLed(i).Status = pData.Coil(COIL_TCU_LED1 + i).Value
        Next
        For i As Integer = 0 To pCoilTcuExOut.Length - 1
            pCoilTcuExOut(i).Status = pData.Coil(COIL_TCU_EXTENDED_OUT1 + i).Value
        Next

        ' Records the controller that WriteCoil will send to.
        pID = id
        Return OK
    End Function

    ''' <summary>
    ''' Returns entry idx of the output coil group pCoilOut, indexed 0 to 15.
    ''' </summary>
    Public Function CoilIn(ByVal idx As Integer) As InOutEntity
        Return pCoilOut(idx)
    End Function

    Public Function CoilRelayOut(ByVal idx As Integer) As InOutEntity
        Return pCoilRelayOut(idx)
    End Function

    Public Function CoilRemoteOut(ByVal idx As Integer) As InOutEntity
        Return pCoilRemoteOut(idx)
    End Function

    Public Function CoilTcuOut(ByVal idx As Integer) As InOutEntity
        Return pCoilTcuOut(idx)
    End Function

    Public Function CoilTcuLed(ByVal idx As Integer) As InOutEntity
        Return pCoilTcuLed(idx)
    End Function

    Public Function CoilTcuExOut(ByVal idx As Integer) As InOutEntity
        Return pCoilTcuExOut(idx)
    End Function

    ''' <summary>
    ''' Sends the cached output flags to the controller of the last successful ReadCoil. It returns
    ''' -3 before any such read, the CheckFastenExecFlag code if that check fails, 0 on a failed
    ''' write and OK otherwise.
    ''' </summary>
    Public Function WriteCoil() As Integer
        Dim ret As Integer = 0
        Dim result As Integer
        Dim cnt As Integer
        Dim adr As Integer

        If pID = -1 Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "NOT_READ")


            Return -3
        End If

        ' Check fasten exec. flag. 
        result = CheckFastenExecFlag(pID, False)
        If result <> OK Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "CheckFastenExecFlag:Error:" & result.ToString)
            Return result
        End If

        ' Set a coil of coil & relay.
        For i As Integer = 0 To pCoilOut.Length - 1
            ' All groups are copied into pData before the first write, so each WriteCoilMulti
            ' sends the current flags.
            pData.Coil(COIL_OUT01 + i).Value = pCoilOut(i).Status
        Next
        For i As Integer = 0 To pCoilRelayOut.Length - 1
            pData.Coil(COIL_RELAY_OUT01 + i).Value = pCoilRelayOut(i).Status
        Next
        For i As Integer = 0 To pCoilRemoteOut.Length - 1
            pData.Coil(COIL_REMOTE_OUT01 + i).Value = pCoilRemoteOut(i).Status
        Next
        For i As Integer = 0 To pCoilTcuOut.Length - 1
            pData.Coil(COIL_TCU_CONTROL_OUT1 + i).Value = pCoilTcuOut(i).Status
        Next
        For i As Integer = 0 To pCoilTcuLed.Length - 1
            pData.Coil(COIL_TCU_LED1 + i).Value = pCoilTcuLed(i).Status
        Next
        For i As Integer = 0 To pCoilTcuExOut.Length - 1
            pData.Coil(COIL_TCU_EXTENDED_OUT1 + i).Value = pCoilTcuExOut(i).Status
        Next

        ' Write a coil.
        cnt = 16
        ' Six separate writes in a fixed order; a failure stops the sequence, and the ranges
        ' written before it stay written on the controller.
        adr = 0
        If pMbHnr.WriteCoilMulti(pID, adr, cnt) = False Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilMulti:COIL_OUT01")
            Return 0
        End If

        cnt = 2
        ' Each count matches its group's size: 16 at 0, 2 at 32, 16 at 48, then 6 at 1024, 3 at
        ' 1030 and 24 at 1040.
        adr = 32
        If pMbHnr.WriteCoilMulti(pID, adr, cnt) = False Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilMulti:COIL_RELAY_OUT01")
            Return 0
        End If

        cnt = 16
        adr = 48
        If pMbHnr.WriteCoilMulti(pID, adr, cnt) = False Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilMulti:COIL_REMOTE_OUT01")
            Return 0
        End If

        ' Write the content of a TCU control.
        cnt = 6
        adr = 1024
        If pMbHnr.WriteCoilMulti(pID, adr, cnt) = False Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilMulti:COIL_TCU_CONTROL_OUT1")
            Return 0
        End If

        cnt = 3
        adr = 1030
        If pMbHnr.WriteCoilMulti(pID, adr, cnt) = False Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilMulti:COIL_TCU_LED1")
            Return 0
        End If

        cnt = 24
        adr = 1040
        If pMbHnr.WriteCoilMulti(pID, adr, cnt) = False Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilMulti:COIL_TCU_EXTENDED_OUT1")
            Return 0
        End If

        ret = OK
        Return ret
    End Function

    ''' <summary>
    ''' Returns 0 if either range comes back short and OK after copying; unlike ReadCoil, it does
    ''' not set pID.
    ''' </summary>
    Public Function ReadInput(ByVal id As Integer) As Integer
        Dim cnt As Integer
        Dim adr As Integer
        Dim readCnt As Integer

        ' Status signal of Input
        cnt = 64
        ' Reads 64 statuses from 0 and 48 from 416, both before any group changes, so a failed
        ' read leaves the cache unchanged.
        adr = 0
        readCnt = pMbHnr.ReadInputStsMulti(id, adr, cnt)
        If readCnt <> cnt Then
            Return 0
        End If

        ' Status of a TCU control.
        cnt = 48
        adr = 416
        readCnt = pMbHnr.ReadInputStsMulti(id, adr, cnt)
        If readCnt <> cnt Then
            Return 0
        End If

        ' Set a data of input signal.
        For i As Integer = 0 To pInputIn.Length - 1
            ' Each flag is copied from pData.ISts at its group's start constant plus its position,
            ' with the value reduced to 0 or 1.
            pInputIn(i).Status = pData.ISts(STATUS_IN01 + i).Value
        Next
        For i As Integer = 0 To pInputExIn.Length - 1
            pInputExIn(i).Status = pData.ISts(STATUS_EX_IN01 + i).Value
        Next
        For i As Integer = 0 To pInputRemoteIn.Length - 1
            pInputRemoteIn(i).Status = pData.ISts(STATUS_REMOTE_IN01 + i).Value
        Next
        For i As Integer = 0 To pInputTcuIn.Length - 1
            pInputTcuIn(i).Status = pData.ISts(STATUS_TCU_CONTROL_IN1 + i).Value
        Next
        For i As Integer = 0 To pInputTcuSw.Length - 1
            pInputTcuSw(i).Status = pData.ISts(STATUS_TCU_SW1 + i).Value
        Next
        For i As Integer = 0 To pInputTcuExIn.Length - 1
            pInputTcuExIn(i).Status = pData.ISts(STATUS_TCU_EXTENDED_IN1 + i).Value
        Next

        Return OK
    End Function

    ''' <summary>
    ''' Accessors indexed from 0; these groups change only through ReadInput, and nothing in this
    ''' class sends them to the controller.
    ''' </summary>
    Public Function InputIn(ByVal idx As Integer) As InOutEntity
        Return pInputIn(idx)
    End Function

    Public Function InputExIn(ByVal idx As Integer) As InOutEntity
        Return pInputExIn(idx)
    End Function

    Public Function InputRemoteIn(ByVal idx As Integer) As InOutEntity
        Return pInputRemoteIn(idx)
    End Function

    Public Function InputTcuIn(ByVal idx As Integer) As InOutEntity
        Return pInputTcuIn(idx)
    End Function

    Public Function InputTcuSw(ByVal idx As Integer) As InOutEntity
        Return pInputTcuSw(idx)
    End Function

    Public Function InputTcuExIn(ByVal idx As Integer) As InOutEntity
        Return pInputTcuExIn(idx)
    End Function
#End Region

End Class
