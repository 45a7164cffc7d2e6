' Appends text through a shared instance to HNRManagementLog.log in the settings folder. The
' constructor fixes the path, creating the folder if needed, before checking size. A file over
' 10,000,000 bytes is deleted at startup, and later writes start a new one.
Imports System.IO

Namespace Models
Public Class ModelProcess_Log

    Private Const LOG_FILE_NAME As String = "HNRManagementLog.log"
    Private mPath As String

    Private Shared singleton As New ModelProcess_Log()
    Public Shared Function GetInstance() As ModelProcess_Log
        Return singleton
    End Function

#Region "初期化"
    Private Sub New()
        ' ログファイル　パス決定
        GetPath()
        ' パスが決まったら　削除
        DeleteLogFile()
    End Sub

    Private Sub GetPath()
        Dim Path As String = GetBRIRITECSystemPath("\Settings")
        ' ログフォルダの存在チェック
        mPath = Path
        If Not Directory.Exists(mPath.ToString) Then
            Directory.CreateDirectory(mPath.ToString)
        End If
        mPath = mPath & "\" & LOG_FILE_NAME
    End Sub
    ''' <summary>
    ''' FileInfo.Length throws when the file does not exist yet; the empty Catch turns that into
    ''' doing nothing.
    ''' </summary>
    Private Sub DeleteLogFile()
        Try
            Dim fileInf As New FileInfo(mPath.ToString)
            If fileInf.Length > 10000000 Then   '10Mbyte
                fileInf.Delete()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' ログ書き込み
    ''' </summary>
    ''' <param name="sStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteLog(ByVal sStr As String) As Boolean
        ' No newline is added, so callers supply their own line breaks; any write error is
        ' swallowed and reported only as False.
        Dim defEncoding As Text.Encoding = Text.Encoding.GetEncoding("UTF-8")
        Dim ret As Boolean = False
        Try
            File.AppendAllText(mPath, sStr, defEncoding)
            ret = True
        Catch ex As Exception

        End Try
        Return ret
    End Function

End Class
End Namespace
