' Gives the settings-folder path of HNR2System.ini, first copying the application's default ini
' file there when none exists.
Imports System.IO

Namespace Models
Public Class ModelProcess_FileSystem

    Public Shared Function CheckHNR2SystemPath() As String
        Dim sPath As String = GetBRIRITECSystemPath("\Settings") & "\HNR2System.ini"

        If File.Exists(sPath) = False Then
            My.Computer.FileSystem.CopyFile(Application.StartupPath & "\ini\" & "HNR2System.ini", sPath, True)
        End If
        Return sPath

    End Function
End Class
End Namespace
