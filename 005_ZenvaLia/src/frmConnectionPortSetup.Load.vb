Partial Class frmConnectionPortSetup

    ''' <summary>
    ''' Load (wired in New): captions and sheet headers from the database, the LAN and serial lists
    ''' from GL_LanCfg / GL_ComCfg with the project's current port marked (PIdx, SIdx; -1 without
    ''' a project), and the snapshot that FormClosing compares against.
    ''' </summary>
    Private Sub frmConnectionPortSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)

        spdDataModelSheetIP = FpSpreadIP_Sheet1.Models.Data
        spdStyleModelSheetIP = FpSpreadIP_Sheet1.Models.Style
        spdSelectionModelSheetIP = FpSpreadIP_Sheet1.Models.Selection
        spdDataModelSheetCOM = FpSpreadCOM_Sheet1.Models.Data
        spdStyleModelSheetCOM = FpSpreadCOM_Sheet1.Models.Style
        spdSelectionModelSheetCOM = FpSpreadCOM_Sheet1.Models.Selection

        ' hd: 0 name, 1 IP address, 2 selection, 3 COM port
        hd = ConstandDataReadDB("frmConnectionPortSetup")
        FpSpreadIP_Sheet1.ColumnHeader.Cells(0, enmColIP.Name).Value = hd(0)
        FpSpreadIP_Sheet1.ColumnHeader.Cells(0, enmColIP.IP1).Value = hd(1)
        FpSpreadIP_Sheet1.ColumnHeader.Cells(0, enmColIP.CheckBox).Value = hd(2)
        FpSpreadCOM_Sheet1.ColumnHeader.Cells(0, enmColCOM.Name).Value = hd(0)
        FpSpreadCOM_Sheet1.ColumnHeader.Cells(0, enmColCOM.COM).Value = hd(3)
        FpSpreadCOM_Sheet1.ColumnHeader.Cells(0, enmColCOM.CheckBox).Value = hd(2)

        ' The port the project uses now
        If PIdx <> -1 Then
            With GL_System.Project(PIdx).Spindle(SIdx).Port
                COMM_FLAG = .Sw
                CName = .CName
                PortNo = .Com.Port
                If .Sw = PORT_MODE_LAN Then
                    COMM_ = .Lan.IPAddress
                ElseIf .Sw = PORT_MODE_USB Then
                    COMM_ = "USB"
                Else
                    COMM_ = "COM" & (.Com.Port + 1).ToString
                End If
            End With
        End If
        sheetDataDisp()

        If PIdx <> -1 Then
            If COMM_FLAG = PORT_MODE_USB Then
                CheckBoxUSB.Checked = True
                TabControl1.SelectedTab = TabPage3
            ElseIf COMM_FLAG = PORT_MODE_SERIAL Then
                Label4.Text = hd(3)
                TabControl1.SelectedTab = TabPage2
            Else
                Label4.Text = hd(1)
            End If
            LabelNm.Text = CName
            LabelIP.Text = COMM_
        End If

        ' The serial line settings are a debug page.
        If blnDebugFlag = True Then
            CB_BaudRate1.Text = GL_StartIni.COM1_BAUDRATE
            CB_DataBits1.Text = GL_StartIni.COM1_DataBits
            CB_Parity1.Text = GL_StartIni.COM1_Parity
            CB_StopBit1.Text = GL_StartIni.COM1_StopBit
            Chk_DTR1.Checked = GL_StartIni.COM1_DTR
            Chk_RTS1.Checked = GL_StartIni.COM1_RTS
            CB_BaudRate2.Text = GL_StartIni.COM2_BAUDRATE
            CB_DataBits2.Text = GL_StartIni.COM2_DataBits
            CB_Parity2.Text = GL_StartIni.COM2_Parity
            CB_StopBit2.Text = GL_StartIni.COM2_StopBit
            Chk_DTR2.Checked = GL_StartIni.COM2_DTR
            Chk_RTS2.Checked = GL_StartIni.COM2_RTS
        Else
            TabControl1.TabPages.Remove(TabPage4)
        End If

        ' Snapshot of the lists and of the marked row (LAN first, as FormClosing reads it), for
        ' the change check on closing
        sheetDataGetSub(StComCfg, StLanCfg)
        For i As Integer = 0 To spdDataModelSheetIP.RowCount - 1
            If spdDataModelSheetIP.GetValue(i, enmColIP.CheckBox) = True Then
                listFlag = 1
                listIdx1 = i
                Exit For
            End If
        Next i
        If listFlag = 0 Then
            For i As Integer = 0 To spdDataModelSheetCOM.RowCount - 1
                If spdDataModelSheetCOM.GetValue(i, enmColCOM.CheckBox) = True Then
                    listIdx2 = i
                    Exit For
                End If
            Next i
        End If
        svListFlag = listFlag
        svListIdx1 = listIdx1
        svListIdx2 = listIdx2

        TabControl1_SelectedIndexChanged(TabControl1, EventArgs.Empty)
        OkFlag = 0
        blProcessingFlag = False
    End Sub

    ''' <summary>
    ''' After OK with a project: the chosen port becomes the port of the project's spindle and of
    ''' its connection settings (iniFile), as a read from the controller sets them.
    ''' </summary>
    Private Sub frmConnectionPortSetup_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If OkFlag <> 1 OrElse PIdx = -1 Then Exit Sub
        With GL_System.Project(PIdx)
            .Spindle(SIdx).Port.Sw = COMM_FLAG
            .Spindle(SIdx).Port.CName = CName
            .iniFile.COMM_FLAG = COMM_FLAG
            If COMM_FLAG = PORT_MODE_LAN Then
                .Spindle(SIdx).Port.Lan.IPAddress = COMM_
                .iniFile.COMM_IP = COMM_
            ElseIf COMM_FLAG = PORT_MODE_SERIAL Then
                .Spindle(SIdx).Port.Com.Port = PortNo
                .iniFile.COMM_COMPORT = PortNo
            End If
        End With
    End Sub

End Class
