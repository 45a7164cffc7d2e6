''' <summary>
''' Project tab strip of the main window: a TabControl that asks before the selected tab changes
''' (SelectedTabPageChange, which a handler can cancel through TabPageChangeEventArgs.Cancel).
''' </summary>
Public Class TabControlEX
    Inherits System.Windows.Forms.TabControl

    ''' <summary>
    ''' Raised before another tab is selected; Cancel = True keeps the current tab.
    ''' </summary>
    Public Event SelectedTabPageChange As SelectedTabPageChangeEventHandler

    Protected Overrides Sub OnSelecting(ByVal e As TabControlCancelEventArgs)
        Dim args As New TabPageChangeEventArgs(e.TabPage, Me.SelectedTab)
        RaiseEvent SelectedTabPageChange(Me, args)
        If args.Cancel Then e.Cancel = True
        MyBase.OnSelecting(e)
    End Sub

End Class
