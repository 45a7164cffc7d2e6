' Captures waveform samples from a device through extended memory file 69. The first six words of
' the file hold four channel selections, a sampling-time code and a trigger code. Words 256 and
' 257 hold a capture counter and a sample count, and each channel's samples sit in their own block
' from 4096 onward. Reads and writes go through the inherited pMbHnr transport into the shared
' pData image, and are then copied into fields. IsUpdated stores the sample count that GetWaveData
' uses, so callers must poll IsUpdated before fetching waves.
Imports System.Collections.ObjectModel

Public Class mbShan
    Inherits mbStsCheck

    ''' <summary>
    ''' GetShanSettings and SetShanSettings raise this after the settings fields change, including
    ''' when SetShanSettings only stages values locally.
    ''' </summary>
    Public Delegate Sub SettingChangedEventEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SettingChangedEvent As SettingChangedEventEventHandler
    ''' <summary>
    ''' GetWaveData raises this once, after all four channel lists and the time list have been
    ''' rebuilt.
    ''' </summary>
    Public Delegate Sub WaveDataReceivedEventEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Event WaveDataReceivedEvent As WaveDataReceivedEventEventHandler

    Public Const CH_MAX As Integer = 4

    Private _sId As Integer = 1
    Public Property Spindle As Integer
        Get
            Return Me._sId
        End Get
        Set(ByVal value As Integer)
            Me._sId = value
        End Set
    End Property

    ''' <summary>
    ''' One entry per channel, filled with zeros by the constructor. A value above zero selects the
    ''' channel and is also the code passed to DecimalPoints; zero leaves the channel unread.
    ''' </summary>
    Private _chSelect As New ObservableCollection(Of Integer)
    Public Property ChSelect() As ObservableCollection(Of Integer)
        Get
            Return Me._chSelect
        End Get
        Set(ByVal value As ObservableCollection(Of Integer))
            Me._chSelect = value
        End Set
    End Property

    Private _trqDecPoint As Integer
    Public WriteOnly Property TrqDecPoint() As Integer
        Set(ByVal value As Integer)
            ' Values 2 through 9 count decimal places and become a divisor, so 2 becomes 100 and 3
            ' becomes 1000. Values 0, 1 and 10 or more are stored unchanged as the divisor itself.
            If value > 1 AndAlso value < 10 Then value = CInt(10 ^ value)
            Me._trqDecPoint = value
        End Set
    End Property

    ''' <summary>
    ''' Maps a channel selection code to the divisor GetWaveData applies to raw samples. Codes 2 and
    ''' 3 use the TrqDecPoint divisor, which is 0 until that property is set, and any code outside 0
    ''' to 20 gives 0.
    ''' </summary>
    Public Overloads Function DecimalPoints(ByVal value As Integer) As Integer
        Select Case value
            Case 0
                Return 1
            Case 1
                Return 1
            Case 2
                Return _trqDecPoint
            Case 3
                Return _trqDecPoint
            Case 4
                Return 10
            Case 5
                Return 10
            Case 6
                Return 1
            Case 7
                Return 10
            Case 8
                Return 1
            Case 9
                Return 10
            Case 10
                Return 1
            Case 11
                Return 10
            Case 12
                Return 1
            Case 13
                Return 1
            Case 14
                Return 1
            Case 15
                Return 10
            Case 16
                Return 10
            Case 17
                Return 10
            Case 18
                Return 100
            Case 19
                Return 100
            Case 20
                Return 100
            Case Else
                Return 0
        End Select
    End Function

    Private _samplingTime As Integer = 0
    Public Property SamplingTime() As Integer
        Get
            Return Me._samplingTime
        End Get
        Set(ByVal value As Integer)
            Me._samplingTime = value
        End Set
    End Property
    ''' <summary>
    ''' Converts a sampling-time code to the step between consecutive ShanTimeData entries. Codes 0
    ''' to 4 give 0.5, 1, 2, 5 and 10, and any other code falls back to 0.5.
    ''' </summary>
    Public Shared Function ActualSamplingInterval(ByVal value As Integer) As Double
        Select Case value
            Case 0
                Return 0.5
            Case 1
                Return 1.0
            Case 2
                Return 2.0
            Case 3
                Return 5.0
            Case 4
                Return 10.0
        End Select
        Return 0.5
    End Function

    Private _samplingTrig As Integer = 0
    Public Property SamplingTrig() As Integer
        Get
            Return Me._samplingTrig
        End Get
        Set(ByVal value As Integer)
            Me._samplingTrig = value
        End Set
    End Property

    Private _shanCounter As Integer = 0
    Public Property ShanCounter() As Integer
        Get
            Return Me._shanCounter
        End Get
        Set(ByVal value As Integer)
            Me._shanCounter = value
        End Set
    End Property

    Private _shanPointer As Integer = 0
    Public Property ShanPointer() As Integer
        Get
            Return Me._shanPointer
        End Get
        Set(ByVal value As Integer)
            Me._shanPointer = value
        End Set
    End Property

    Private _shanTimeData As New ArrayList
    Public ReadOnly Property ShanTimeData As ArrayList
        Get
            Return Me._shanTimeData
        End Get
    End Property

    Private _shanWaveData(CH_MAX - 1) As ArrayList
    Default Public Property ShanWaveData(ByVal index As Integer) As ArrayList
        Get
            ' An out-of-range index yields Nothing instead of throwing, and the setter below
            ' ignores it.
            If index < 0 OrElse CH_MAX <= index Then Return Nothing
            Return Me._shanWaveData(index)
        End Get
        Set(ByVal value As ArrayList)
            If index < 0 OrElse CH_MAX <= index Then Exit Property
            Me._shanWaveData(index) = value
        End Set
    End Property

    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
        Me._sId = id
        For idx As Integer = 0 To CH_MAX - 1
            _chSelect.Add(0)
            _shanWaveData(idx) = New ArrayList
        Next
    End Sub

    Public Sub ResetMbHnr(ByVal mbHnr As mbHnr2K)
        pMbHnr = mbHnr
        ' An id of 101 uses register image 1; every other id uses its own image.
        Dim id As Integer = CInt(IIf(Me._sId <> 101, Me._sId, 1))
        pData = mbHnr.GetMbRegister(id)
    End Sub

    Public Function GetShanSettings(Optional ByRef chSelect As Integer() = Nothing, Optional ByRef sampTime As Integer = 0, Optional ByRef sampTrig As Integer = 0) As Integer
        Dim nQty As Integer = 6
        Dim nResult As Integer
        Dim startAddress As Integer = 0
        ' Reads six words from address 0. A short read returns 0 and leaves the fields and
        ' by-reference arguments unchanged.
        nResult = pMbHnr.ReadExtMemFileMulti(Me._sId, 69, startAddress, nQty)
        If nResult <> nQty Then Return 0

        For idx As Integer = 0 To CH_MAX - 1
            Me._chSelect(idx) = pData.ExMF(69, startAddress + idx).Value
            ' A caller array shorter than CH_MAX receives only its leading channels, while the
            ' fields still get all four.
            If chSelect IsNot Nothing AndAlso idx < chSelect.Length Then chSelect(idx) = Me._chSelect(idx)
        Next
        Me._samplingTime = pData.ExMF(69, startAddress + 4).Value
        sampTime = Me._samplingTime
        Me._samplingTrig = pData.ExMF(69, startAddress + 5).Value
        sampTrig = Me._samplingTrig
        RaiseEvent SettingChangedEvent(Me, New EventArgs)
        Return 1
    End Function

    ''' <summary>
    ''' Nothing for chSelect, or -1 for a sampling argument, keeps the current field value, but
    ''' every value is still copied into the image. With noComm set, values are only staged and
    ''' nothing is sent, yet the event still fires. A non-null chSelect needs at least CH_MAX
    ''' entries.
    ''' </summary>
    Public Function SetShanSettings(Optional ByVal chSelect As Integer() = Nothing, Optional ByVal sampTime As Integer = -1, _
                                    Optional ByVal sampTrig As Integer = -1, Optional ByVal noComm As Boolean = False) As Integer
        Dim nQty As Integer = 6
        Dim startAddress As Integer = 0
        For idx As Integer = 0 To CH_MAX - 1
            If chSelect IsNot Nothing Then Me._chSelect(idx) = chSelect(idx)
            pData.ExMF(69, startAddress + idx).Value = Me._chSelect(idx)
        Next

        If sampTime <> -1 Then Me._samplingTime = sampTime
        pData.ExMF(69, startAddress + 4).Value = Me._samplingTime
        If sampTrig <> -1 Then Me._samplingTrig = sampTrig
        pData.ExMF(69, startAddress + 5).Value = Me._samplingTrig

        If noComm = False Then
            If pMbHnr.WriteExtMemFileMulti(Me._sId, 69, startAddress, nQty) = False Then Return 0
        End If
        RaiseEvent SettingChangedEvent(Me, New EventArgs)
        Return 1
    End Function

    ''' <summary>
    ''' Returns True only when the counter differs from the one stored by the previous call and at
    ''' least one sample exists. Both values are stored even on False, so a repeat call without a
    ''' new capture returns False.
    ''' </summary>
    Public Function IsUpdated(Optional ByRef counter As Integer = -1, Optional ByRef pointer As Integer = -1) As Boolean
        Dim nResult As Integer
        Dim retVal As Boolean = False
        Dim nQty As Integer = 2    'Count,Pointer
        Dim startAddress As Integer = 256
        nResult = pMbHnr.ReadExtMemFileMulti(Me._sId, 69, startAddress, nQty)
        If nResult <> nQty Then Return False

        counter = pData.ExMF(69, startAddress).Value
        pointer = pData.ExMF(69, startAddress + 1).Value
        retVal = If(Me._shanCounter <> counter AndAlso pointer > 0, True, False)

        Me._shanCounter = counter
        Me._shanPointer = pointer
        Return retVal
    End Function

    Public Function GetWaveData(Optional ByRef waveArr As ArrayList() = Nothing) As Integer
        Dim nResult As Integer
        ' The sample count comes from the pointer stored by the last IsUpdated call. Zero leaves
        ' every list empty but still raises the event.
        Dim nQty As Integer = Me._shanPointer
        Dim startAddress As Integer
        For idx As Integer = 0 To CH_MAX - 1
            If Me._chSelect(idx) > 0 Then
                ' Channel blocks are 12288 words apart: channel 0 at 4096, 1 at 16384, 2 at 28672
                ' and 3 at 40960.
                startAddress = 4096 + 12288 * idx
                nResult = pMbHnr.ReadExtMemFileMulti(Me._sId, 69, startAddress, nQty)
                If nResult <> nQty Then Return 0
            End If

            Me._shanWaveData(idx).Clear()
            Dim elapsedTime As Double = 0
            ' The time list is rebuilt in the same steps for each channel, so afterwards it holds
            ' one entry per sample.
            Me._shanTimeData.Clear()
            For ptr As Integer = 0 To Me._shanPointer - 1
                If Me._chSelect(idx) > 0 Then
                    ' Decodes a 16-bit two's-complement word. Raw &HFFFF keeps &H7FFF, which
                    ' inverts to 0 and plus 1 gives -1; raw &H8000 keeps 0, which inverts to
                    ' &H7FFF and plus 1 gives -32768.
                    Dim sign As Integer = CInt(IIf((pData.ExMF(69, startAddress + ptr).Value And &H8000) > 0, -1, 1))
                    Dim value As Int64 = pData.ExMF(69, startAddress + ptr).Value And &H7FFF
                    If sign = -1 Then
                        value = ((Not value And &H7FFF) + 1) * -1
                    End If
                    ' For example, a raw 1234 on a channel whose code is 4 becomes 123.4.
                    Me._shanWaveData(idx).Add(value / DecimalPoints(Me._chSelect(idx)))
                Else
                    ' Unselected channels get one zero per sample, so every list matches the time
                    ' list's length.
                    Me._shanWaveData(idx).Add(0.0)
                End If
                Me._shanTimeData.Add(elapsedTime)
                ' With sampling code 2, the time entries run 0, 2, 4 and so on.
                elapsedTime += ActualSamplingInterval(Me._samplingTime)
            Next
            ' The caller's slot is replaced only when it already holds a list. It then refers to
            ' the internal list, which later calls clear and refill.
            If waveArr IsNot Nothing AndAlso waveArr(idx) IsNot Nothing Then waveArr(idx) = Me._shanWaveData(idx)
        Next
        RaiseEvent WaveDataReceivedEvent(Me, New EventArgs)
        Return 1
    End Function

End Class
