Partial Class frmIOManualOutput

    ''' <summary>
    ''' Load: marks the spindle's window as open, takes the captions and sheet texts, lists the
    ''' controller, virtual and fieldbus signals of the spindle's assignment, starts the I/O
    ''' thread (thread mode) and restores the window position.
    ''' </summary>
    Private Sub frmIOManualOutput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)

        Dim sSpd As String
        If GL_System.Project(PIdx).Spindle(SIdx).Type = 1 Then
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(MAS)"
        Else
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(LOC)"
        End If
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & sSpd & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmIOManualOutput_Flag = True

        ' ｸﾞﾘｯﾄﾞ用ﾃﾞｰﾀ: group titles of the IN / OUT sheets, fieldbus byte titles (low, high),
        ' hex prefix, "no display" text
        hd_2 = ConstandDataReadDB("frmIOAssign_DataList_2")
        hd2_2 = ConstandDataReadDB("frmIOAssign_DataList2_2")
        hd4 = ConstandDataReadDB("frmIOManualOutput_ByteHeader")
        If hd4.Length < 2 Then hd4 = New String() {"Low byte", "High byte"}
        m_strHexWord = ConstandDataReadDB("frmIOManualOutput_HexWord")
        If m_strHexWord.Length < 1 Then m_strHexWord = New String() {"0x"}
        m_strNoDisp = ConstandDataReadDB("frmIOManualOutput_NoDisp")
        If m_strNoDisp.Length < 1 Then m_strNoDisp = New String() {"-"}
        ' 1 byte -> its character (ASCII display), "" for control codes
        ReDim m_estrASCII(255)
        For i As Integer = 0 To 255
            m_estrASCII(i) = If(i >= &H20 AndAlso i < &H7F, ChrW(i).ToString, "")
        Next i
        OnColor = Color.Orange
        OffColor = Color.White
        ' the copy of the controller's coils and input status the virtual I/O sheets show (CopyMyBufferToCoil/Input)
        pDataBuffer = New Modbus.modMbRegister(COIL_ADR_MAX, INPUT_STATUS_ADR_MAX, 0, 0, 0, 0)

        ' 信号一覧: the remote outputs follow outputs and relays on the control sheet (table index
        ' 20, sheet row 18)
        RemoteIO_ManualOutput_SheetCtl = 20
        vIoPut()
        ctlIoPut(GL_System.Project(PIdx).Spindle(SIdx).IOAssign)
        FieldbusIoPut(GL_System.Project(PIdx).Spindle(SIdx).FieldbusIOAssign)
        nTabSelectedIndex = TabControlIO.SelectedIndex
        testModeDisp(0)
        moniStsDisp(0)

        ' I/O スレッド (FormClosed aborts it)
        If GL_ThreadSw = 1 Then
            ThreadP(0) = New Threading.Thread(AddressOf ThreadProc)
            ThreadP(0).IsBackground = True
            ThreadP(0).Start()
        End If

        '前回配置を復元
        gFrmPosSize(Me, 0, 0, -1)
    End Sub

End Class
