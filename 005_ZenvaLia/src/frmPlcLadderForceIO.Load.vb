Partial Class frmPlcLadderForceIO

    ''' <summary>
    ''' Load (wired in New): restores the window position, sets the ON/OFF colours and starts the
    ''' refresh of the signals' state from the ladder screen's monitor.
    ''' </summary>
    Private Sub frmPlcLadderForceIO_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        gFrmPosSize(Me, EpFormPosSize.epFsLoad, 0)
        SetFormComponentName(Me)
        OnColor = Color.Lime
        OffColor = Color.White
        Me.TimerMoni.Start()
    End Sub

End Class
