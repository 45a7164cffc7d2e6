Partial Class frmStatisticsResultView

    ''' <summary>
    ''' Load: marks the spindle's window as open, takes the captions and texts, sizes the
    ''' statistics tables, fills the ID and CH lists, clears both sheets and charts and restores
    ''' the window position; the splitters follow in Shown.
    ''' </summary>
    Private Sub frmStatisticsResultView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmStatisticsResultView_Flag = True

        ' 表示文字列 (judge sheet titles and angle unit, judgement texts, settings texts, charts, CSV)
        m_strSheetJudge = ReadTexts("frmStatisticsResultView_SheetJudge", New String() {"JUDGEMENT", "SETTING", "STATISTICS", "", "deg"})
        m_strJudgeMsg = ReadTexts("frmStatisticsResultView_JudgeMsg", New String() {"OK", "NG", "HIGH", "LOW"})
        m_strStatSelectMsg = ReadTexts("frmStatisticsResultView_StatSelect", New String() {"OFF", "ON"})
        m_strC1Chart1 = ReadTexts("frmStatisticsResultView_C1Chart1", New String() {"X-bar", "Sample", "Torque(", "", ")", "Angle(", "deg", ")", "UCL", "LCL", "USL", "LSL"})
        m_strC1Chart2 = ReadTexts("frmStatisticsResultView_C1Chart2", New String() {"R", "Sample", "Torque(", "", ")", "Angle(", "deg", ")", "UCL", "LCL", "", ""})
        m_estrCsvHeader = ReadTexts("frmStatisticsResultView_CsvHeader", New String() {"#,ID,CH,UNIT", "#,STAT VALID,TREND VALID", "#TORQUE JUDGE", "#ANGLE JUDGE", "#,STAT SELECT,TREND MONITOR,SUBGROUP SIZE,SAMPLE SIZE", "#TORQUE STATISTICS", "#ANGLE STATISTICS", "#NO.,DATE,X TRQ,X ANG,R TRQ,R ANG"})

        ' 統計表 - 判定値 (8 each), 統計データ (12 each), 小数点・倍率・単位
        ReDim m_enTrqJudgeDataH(7)
        ReDim m_enTrqJudgeDataL(7)
        ReDim m_enAngJudgeDataH(7)
        ReDim m_enAngJudgeDataL(7)
        ReDim m_estrTrqJudgeData(7)
        ReDim m_estrAngJudgeData(7)
        ReDim m_enTrqJudgeStat(7)
        ReDim m_enAngJudgeStat(7)
        ReDim m_edblTrqStatData(11)
        ReDim m_edblAngStatData(11)
        ReDim m_estrTrqStatData(11)
        ReDim m_estrAngStatData(11)
        ReDim m_estrTrqStatUnit(11)
        ReDim m_estrAngStatUnit(11)
        ReDim m_nTrqDP(1)
        ReDim m_nAngDP(1)
        ReDim m_dblTrqBai(1)
        ReDim m_dblAngBai(1)
        ReDim m_strTrqUnit(2)
        ReDim m_strAngUnit(2)
        m_eoChart = New C1.Win.C1Chart.C1Chart() {C1Chart1, C1Chart2}

        ' センサーID / CH
        MakeIDList()
        MakeCHList()

        ' 空の表とグラフ
        m_nS_PRM_UNIT = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
        SetDP()
        SetUnit()
        InitStatParam()
        InitStatSamp()
        InitStatInfo()
        MakeDispStatUnit()
        InitSheetJudge()
        InitSheetResult()
        m_nDataSelectType = 0
        RadioButtonTRQ.Checked = True
        InitChart(0, m_nDataSelectType)
        InitChart(1, m_nDataSelectType)
        SetChartData(0, m_nDataSelectType)
        SetChartData(1, m_nDataSelectType)

        '前回配置を復元
        gFrmPosSize(Me, 0, 0, -1)
        m_bInit = True
    End Sub

    ''' <summary>
    ''' Texts of a ConstantData control for the current language; the given ones when the
    ''' database holds fewer.
    ''' </summary>
    Private Function ReadTexts(ByVal control As String, ByVal texts() As String) As String()
        Dim dbTexts() As String = ConstandDataReadDB(control)
        If dbTexts.Length >= texts.Length Then Return dbTexts
        Return texts
    End Function

End Class
