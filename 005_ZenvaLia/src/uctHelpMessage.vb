' A user control whose constructor only runs InitializeComponent.
Imports System.Windows.Forms

''' <summary>
''' ヘルプメッセージを表示するユーザーコントロール
''' </summary>
Public Class uctHelpMessage
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
