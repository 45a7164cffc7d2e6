Namespace Models
Public Class ModelCommunication
    Implements IDisposable

    ''' <summary>
    ''' The instance is created when the type is first used and is shared by all callers.
    ''' </summary>
    Private Shared singleton As New ModelCommunication

    Public Shared Function GetInstance() As ModelCommunication
        Return singleton
    End Function

    Private FilePathUsbDll As String


    Public ReadOnly Property IsExistUsbDll As Boolean
        Get
            ' Checked on every read, so a driver installed while the program runs is detected.
            Return System.IO.File.Exists(FilePathUsbDll)
        End Get
    End Property

    Sub New()
        FilePathUsbDll = "C:\WINDOWS\System32\FTD2XX.DLL"
        ' Without a Windows system folder the driver module is the one beside the program.
        If Environment.OSVersion.Platform = PlatformID.Unix Then FilePathUsbDll = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FTD2XX.dll")
    End Sub

    ''' <summary>
    ''' The port as the screens name it: the IP address on LAN, "USB", or "COMn" on serial.
    ''' </summary>
    Public Shared Function PortText(ByVal port As MdlHNRHeader.STR_PORT) As String
        If port.Sw = PORT_MODE_LAN Then Return port.Lan.IPAddress
        If port.Sw = PORT_MODE_USB Then Return "USB"
        Return "COM" & (port.Com.Port + 1).ToString
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean
    ''' <summary>
    ''' No resources are held here; this only records that Dispose ran.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
