' Form whose constructor builds its controls and then registers the Load handler.
Partial Public Class frmProgramParameterSetup3

    Private hd(14) As String
    Private _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmProgramParameterSetup3_Load
    End Sub

End Class
