' Hosts a WPF monitoring control in an ElementHost and drives its view model for the spindle
' selected by PIdx and SIdx, which must be set before Load. Read Settings opens the project port,
' configures the MbHnr2K link, reads the settings and closes the port again. If the port cannot
' open, it fills the view model with fixed channels and dummy data instead. Start leaves the port
' open while monitoring runs, and Stop or closing the form later closes and releases it.
Imports Handy2000WPF

Public Class frmWaveAnalyzer
    Public PIdx As Integer
    Public SIdx As Integer

    ''' <summary>
    ''' Torque decimal places, defaulting to 1. Load replaces it with GetUnitKeta for the spindle,
    ''' and it is then passed to every SetupMbHnr2K call.
    ''' </summary>
    Private _trqDecPoint As Integer = 1
    'システム用変数
    Private _uctShanMain1 As UctShanMain1
    Private _uctShanViewModel As ViewModels.UctShanViewModel

    Private Sub frmShan_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while monitoring runs, so the user must press Stop first. Otherwise
        ' the port below would be closed under the running monitor.
        If _uctShanViewModel.ShanModel.IsRunning() Then
            e.Cancel = True
            Exit Sub
        End If
        ProjectPortClose(GL_System.Project(PIdx), 0, True)
        ReleasePortBusy(GL_System.Project(PIdx), 0)
    End Sub

    Private Sub frmShan_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        BTN_Stop.Enabled = False
        _uctShanMain1 = New UctShanMain1
        ' The view model is taken from the control's DataContext, so every later call acts on the
        ' same object the hosted control binds to.
        _uctShanViewModel = CType(_uctShanMain1.DataContext, ViewModels.UctShanViewModel)
        _uctShanViewModel.MaxTrq = GetToolMaxTrq(GL_System.Project(PIdx).Spindle(SIdx), 125, 1)
        ElementHost.Child = _uctShanMain1
        _trqDecPoint = CInt(GetUnitKeta(GL_System.Project(PIdx).Spindle(SIdx)))
    End Sub

    Private Sub BTN_RSettings_Click(sender As System.Object, e As System.EventArgs) Handles BTN_RSettings.Click
        ' These three controls stay disabled until the read finishes, whichever branch runs.
        BTN_RSettings.Enabled = False
        BTN_Start.Enabled = False
        CheckBox_Cordless.Enabled = False
        If ProjectPortOpen(GL_System.Project(PIdx), False, True) Then
            ' The port handle always comes from Spindle(0), while the spindle number is passed
            ' 1-based. For example, SIdx 2 sends 3.
            _uctShanViewModel.SetupMbHnr2K(GL_System.Project(PIdx).Spindle(0).pMbHnr, SIdx + 1, _trqDecPoint)
            ' Spindle is set to 101 here only when the Cordless box is checked.
            If CheckBox_Cordless.Checked Then
                _uctShanViewModel.ShanModel.MbHnr2KShan.Spindle = 101
            End If
            _uctShanViewModel.ShanModel.MbHnr2KShan.GetShanSettings(Nothing, 0, 0)

            ' Unlike Start, the port is released as soon as the settings are read.
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            ReleasePortBusy(GL_System.Project(PIdx), 0)
        Else
            ' Offline fallback: channels 2, 4, 6 and 8 with sampling values 1 and 2, plus
            ' generated dummy data, so the view still has something to show.
            _uctShanViewModel.ChSelect(0) = 2
            _uctShanViewModel.ChSelect(1) = 4
            _uctShanViewModel.ChSelect(2) = 6
            _uctShanViewModel.ChSelect(3) = 8
            _uctShanViewModel.SamplingTime = 1
            _uctShanViewModel.SamplingTrig = 2
            _uctShanViewModel.MakeDummyData()
        End If
        BTN_RSettings.Enabled = True
        BTN_Start.Enabled = True
        CheckBox_Cordless.Enabled = True
    End Sub

    Private Sub BTN_Start_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Start.Click
        BTN_RSettings.Enabled = False
        BTN_Start.Enabled = False
        CheckBox_Cordless.Enabled = False
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
            _uctShanViewModel.SetupMbHnr2K(GL_System.Project(PIdx).Spindle(0).pMbHnr, SIdx + 1, _trqDecPoint)
            If CheckBox_Cordless.Checked Then
                _uctShanViewModel.ShanModel.MbHnr2KShan.Spindle = 101
            End If

            _uctShanViewModel.StartMonitor()
            ' Stop becomes usable only once monitoring has actually started. The port stays open
            ' until StopMonitor runs or the form closes.
            BTN_Stop.Enabled = True
        Else
            MsgBox("ポートオープン失敗")
            ' On a failed open nothing was started, so the controls are restored at once.
            BTN_RSettings.Enabled = True
            BTN_Start.Enabled = True
            CheckBox_Cordless.Enabled = True
        End If
    End Sub

    Private Sub BTN_Stop_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Stop.Click
        BTN_Stop.Enabled = False
        StopMonitor()
        BTN_RSettings.Enabled = True
        BTN_Start.Enabled = True
        CheckBox_Cordless.Enabled = True
    End Sub

    Private Sub StopMonitor()
        _uctShanViewModel.StopMonitor()
        ' The port is closed only after this wait returns.
        _uctShanViewModel.WaitTerminate(5)
        ProjectPortClose(GL_System.Project(PIdx), 0, True)
        ReleasePortBusy(GL_System.Project(PIdx), 0)
    End Sub

End Class
