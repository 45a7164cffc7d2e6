Partial Class frmDownload

    ''' <summary>
    ''' Load (wired in New): captions from the database, the LAN ("name / IP") and serial
    ''' ("name / COMn") devices of the port settings, and the port and device chosen at the last
    ''' successful read (GL_StartIni.DOWNLOAD_PORT / DOWNLOAD_SEL).
    ''' </summary>
    Private Sub frmDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)

        ComboBoxLan.Items.Clear()
        For i As Integer = 0 To GL_LanCfgCnt - 1
            ComboBoxLan.Items.Add(GL_LanCfg(i).Name & " / " & GL_LanCfg(i).IPAddress)
        Next i
        ComboBoxCom.Items.Clear()
        For i As Integer = 0 To GL_ComCfgCnt - 1
            ComboBoxCom.Items.Add(GL_ComCfg(i).Name & " / " & GL_ComCfg(i).ComPort)
        Next i

        CancelReq = 0
        OnDownLoad = 0
        dlWait = 0
        Select Case GL_StartIni.DOWNLOAD_PORT
            Case PORT_MODE_USB
                RadioButtonUSB.Checked = True
                ComboBoxUSB.SelectedIndex = 1
            Case PORT_MODE_SERIAL
                RadioButtonCom.Checked = True
                If ComboBoxCom.Items.Count > 0 Then
                    ComboBoxCom.SelectedIndex = CheckDownloadSelectComb(ComboBoxCom.Items.Count, GL_StartIni.DOWNLOAD_SEL)
                End If
            Case Else
                RadioButtonLAN.Checked = True
                If ComboBoxLan.Items.Count > 0 Then
                    ComboBoxLan.SelectedIndex = CheckDownloadSelectComb(ComboBoxLan.Items.Count, GL_StartIni.DOWNLOAD_SEL)
                End If
        End Select
        RadioButtonLAN_CheckedChanged(RadioButtonLAN, EventArgs.Empty)
    End Sub

End Class
