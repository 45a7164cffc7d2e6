' Wraps the standard Windows Forms open and save file dialogs in shared functions that set a
' title, start folder, optional file name and filter, show the dialog and return what the user
' picked. Each overload without an owner passes Nothing, and the owner-taking version then uses
' the parameterless ShowDialog. Empty arguments leave the dialog's own settings alone, except the
' filter, which falls back to a single all-files entry. The single-file functions return an empty
' string unless the dialog closes with OK, while the multi-select function returns Nothing.
Imports System
Imports System.Windows.Forms

''' <summary>
''' Has only shared members, and the private constructor keeps it from being instantiated.
''' </summary>
Public Class PrinterFileDlg
    ''' <summary>
    ''' ファイルを選択する
    ''' </summary>
    ''' <param name="title">ダイアログボックスのタイトル</param>
    ''' <param name="initialDirectory">初期表示するディレクトリ名</param>
    Public Shared Function GetOpenFileName(ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String
        'デフォルトのオーナーを設定
        Return GetOpenFileName(Nothing, title, initialDirectory, filter)
    End Function

    ''' <summary>
    ''' ファイルを選択する
    ''' </summary>
    ''' <param name="owner">オーナー</param>
    ''' <param name="title">ダイアログボックスのタイトル</param>
    Public Shared Function GetOpenFileName(ByVal owner As IWin32Window,
                                            ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String
        ' Stays empty unless the dialog ends with OK, so callers should test for an empty string
        ' rather than for Nothing.
        Dim selectedPath As String = ""

        'OpenFileDialogクラスのインスタンスを作成
        Dim fbd As New OpenFileDialog
        '説明テキストを指定する
        If title <> "" Then
            fbd.Title = title
        End If
        If initialDirectory <> "" Then
            fbd.InitialDirectory = initialDirectory
        End If
        If filter <> "" Then
            fbd.Filter = filter
        Else
            fbd.Filter = "すべてのファイル (*.*)|*.*"
        End If

        Dim rslt As DialogResult

        ' Passing an owner makes the dialog modal to that window.
        If owner IsNot Nothing Then
            rslt = fbd.ShowDialog(owner)
        Else
            rslt = fbd.ShowDialog()
        End If
        ' Cancel, or any other result, leaves the path empty.
        If rslt = DialogResult.OK Then
            selectedPath = fbd.FileName
        End If
        Return selectedPath

    End Function

    ''' <summary>
    ''' 複数のファイルを選択する
    ''' </summary>
    ''' <param name="title">ダイアログボックスのタイトル</param>
    Public Shared Function GetOpenFileNames(ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String()
        'デフォルトのオーナーを設定
        Return GetOpenFileNames(Nothing, title, initialDirectory, filter)
    End Function

    ''' <summary>
    ''' 複数のファイルを選択する
    ''' </summary>
    ''' <param name="owner">オーナー</param>
    ''' <param name="title">ダイアログボックスのタイトル</param>
    Public Shared Function GetOpenFileNames(ByVal owner As IWin32Window,
                                            ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String()
        ' Nothing, not an empty array, is returned on cancel or on error, so callers must check
        ' for Nothing before using the result.
        Dim selectedPaths As String() = Nothing

        'OpenFileDialogクラスのインスタンスを作成
        Dim fbd As New OpenFileDialog

        'ダイアログで複数のファイルを選択
        '説明テキストを指定する
        If title <> "" Then
            fbd.Title = title
        End If
        If initialDirectory <> "" Then
            fbd.InitialDirectory = initialDirectory
        End If
        If filter <> "" Then
            fbd.Filter = filter
        Else
            fbd.Filter = "すべてのファイル (*.*)|*.*"
        End If
        ' Multiselect lets FileNames hold several paths; the single-file functions leave it off.
        fbd.Multiselect = True

        'ダイアログを表示して選択したファイルパスを取得
        Try
            Dim rslt As DialogResult
            If owner IsNot Nothing Then
                rslt = fbd.ShowDialog(owner)
            Else
                rslt = fbd.ShowDialog()
            End If
            If rslt = DialogResult.OK Then
                selectedPaths = fbd.FileNames
            End If

        Catch ex As Exception
            Dim msg As String = ex.Message & "    "
            MessageBox.Show(msg, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return selectedPaths

    End Function


    ''' <summary>
    ''' 保存するファイルを選択する
    ''' </summary>
    ''' <param name="title">ダイアログボックスのタイトル</param>
    ''' <param name="initialDirectory">初期表示するディレクトリ名</param>
    ''' <param name="fileName">初期表示するファイル名</param>
    Public Shared Function GetSaveFileName(ByVal title As String, ByVal initialDirectory As String, ByVal fileName As String, ByVal filter As String) As String
        'デフォルトのオーナーを設定
        Return GetSaveFileName(Nothing, title, initialDirectory, fileName, filter)
    End Function

    ''' <summary>
    ''' 保存するファイルを選択する
    ''' </summary>
    ''' <param name="owner">オーナー</param>
    ''' <param name="title">ダイアログボックスのタイトル</param>
    Public Shared Function GetSaveFileName(ByVal owner As IWin32Window,
                                    ByVal title As String, ByVal initialDirectory As String, ByVal fileName As String, ByVal filter As String) As String
        ' Follows the same empty-on-cancel rule as GetOpenFileName.
        Dim selectedPath As String = ""

        'SaveFileDialogクラスのインスタンスを作成
        Dim fbd As New SaveFileDialog
        '説明テキストを指定する
        If title <> "" Then
            fbd.Title = title
        End If
        If initialDirectory <> "" Then
            fbd.InitialDirectory = initialDirectory
        End If
        ' The file name is preset only when one is given.
        If fileName <> "" Then
            fbd.FileName = fileName
        End If
        If filter <> "" Then
            fbd.Filter = filter
        Else
            fbd.Filter = "すべてのファイル (*.*)|*.*"
        End If

        Dim rslt As DialogResult

        If owner IsNot Nothing Then
            rslt = fbd.ShowDialog(owner)
        Else
            rslt = fbd.ShowDialog()
        End If
        If rslt = DialogResult.OK Then
            selectedPath = fbd.FileName
        End If
        Return selectedPath

    End Function

    Private Sub New()
        '外部からはインスタンス作成できない
    End Sub
End Class
