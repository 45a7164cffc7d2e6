' Carries the tab being left and the tab being moved to during a tab change, as read-only
' properties, together with a Cancel flag that a handler of the event can set.
Imports System.Windows.Forms

Public Class TabPageChangeEventArgs
    Inherits EventArgs
    Private _Selected As TabPage
    Private _PreSelected As TabPage
    ''' <summary>
    ''' A public field, so a handler can write to it directly. It starts as False.
    ''' </summary>
    Public Cancel As Boolean = False

    ReadOnly Property CurrentTab() As TabPage
        Get
            Return _Selected
        End Get
    End Property
    ReadOnly Property NextTab() As TabPage
        Get
            Return _PreSelected
        End Get
    End Property

    ''' <summary>
    ''' TabPageChangeEventArgs　タブ変更中イベントの引数 CurrentTab変更後のタブ移動先 NextTab 現在クリックしているタブ
    ''' </summary>
    Public Sub New(ByVal CurrentTab As TabPage, ByVal NextTab As TabPage)
        MyBase.New()
        Me._Selected = CurrentTab
        Me._PreSelected = NextTab
    End Sub

End Class
