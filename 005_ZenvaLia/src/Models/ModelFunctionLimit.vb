' Exposes feature switches read once from FunctionLimit.dat in the settings folder. The shared
' instance is built by its field initializer, so the private constructor reads the file before the
' first GetInstance call returns. The read-only properties then forward the flags held in the
' wrapped HNR2KFunctionLimit. Each recognised line turns its flag on, and nothing here turns a
' flag off. After Dispose, GetInstance returns Nothing.
Imports ZenvaLia.clsHNR2KData

Namespace Models
Public Class ModelFunctionLimit
    Implements IDisposable

    ''' <summary>
    ''' Holds the flags; the properties read it and only SetUnlockFunctionLimit writes it.
    ''' </summary>
    Private _HNR2KFunctionLimit As New HNR2KFunctionLimit

    Private Shared singleton As New ModelFunctionLimit()
    Public Shared Function GetInstance() As ModelFunctionLimit
        Return singleton
    End Function

    Public ReadOnly Property ModeInspectionTorque() As Boolean
        Get
            Return _HNR2KFunctionLimit.ModeInspectionTorque
        End Get
    End Property

    Public ReadOnly Property ModeWaveAnalyzer() As Boolean
        Get
            Return _HNR2KFunctionLimit.ModeWaveAnalyzer
        End Get
    End Property

    Public ReadOnly Property ModeOutPutLog() As Boolean
        Get
            Return _HNR2KFunctionLimit.ModeOutPutLog
        End Get
    End Property

    Public ReadOnly Property ModeRelayUnit() As Boolean
        Get
            Return _HNR2KFunctionLimit.ModeRelayUnit
        End Get
    End Property

    Public ReadOnly Property SerialFlowControl() As Boolean
        Get
            Return _HNR2KFunctionLimit.SerialFlowControl
        End Get
    End Property

    Private Sub New()
        SetUnlockFunctionLimit()
    End Sub

    ''' <summary>
    ''' Returns False without filling ResultReadFile when the file is missing or has no lines;
    ''' otherwise fills it with every line, read as UTF-8, and returns True.
    ''' </summary>
    Private Function ReadFile_FunctionLimit(ByRef ResultReadFile As String()) As Boolean
        Dim sPathFileFunctionLimit As String = GetBRIRITECSystemPath("\Settings") & "\FunctionLimit.dat"

        If (System.IO.File.Exists(sPathFileFunctionLimit) = False) Then
            Return False
        End If

        Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
        ResultReadFile = System.IO.File.ReadAllLines(sPathFileFunctionLimit, encoding)
        If ResultReadFile.Length = 0 Then
            Return False
        End If
        Return True
    End Function

    Private Sub SetUnlockFunctionLimit()
        Dim ResultReadFile() As String = Nothing
        Dim result As Boolean = ReadFile_FunctionLimit(ResultReadFile)
        ' With no file or an empty one, the flags keep the values the new HNR2KFunctionLimit
        ' started with.
        If result = False Then Return

        Dim strFunctionName As String

        ' Each line is compared whole against the five known names; an unknown line is ignored,
        ' and a repeated name sets the same flag again.
        For Each strFunctionName In ResultReadFile
            Select Case strFunctionName
                Case "InspectionTrq"
                    _HNR2KFunctionLimit.ModeInspectionTorque = True

                Case "WaveAnalyzer"
                    _HNR2KFunctionLimit.ModeWaveAnalyzer = True

                Case "OutPutLog"
                    _HNR2KFunctionLimit.ModeOutPutLog = True

                Case "RelayUnit"
                    _HNR2KFunctionLimit.ModeRelayUnit = True

                Case "SerialFlowControl"
                    _HNR2KFunctionLimit.SerialFlowControl = True

            End Select
        Next
    End Sub

#Region "IDisposable"
    Private disposedValue As Boolean ' 重複する呼び出しを検出するには
    ' IDisposable

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Only the first call clears the shared instance; disposedValue makes later calls do
            ' nothing.
            singleton = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose( ByVal disposing As Boolean) に記述します。
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
