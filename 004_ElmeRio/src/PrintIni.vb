''' <summary>
''' Holds the path of a print settings file, either one that is passed in or one under the startup
''' INI folder.
''' </summary>
Public Class PrintIni
    Dim _fileName As String

    Public Sub New(ByVal fileName As String)
        '初期化 0
        _fileName = fileName
    End Sub

    Public Sub New()
        '初期化 1
        '固定ディレクトリに設定
        _fileName = Application.StartupPath & "\INI\" & Application.ProductName & "_Print.ini"
    End Sub

End Class
