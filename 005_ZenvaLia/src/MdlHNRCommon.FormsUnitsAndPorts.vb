' Manages up to ten spindle entries of a project. It closes or checks their open windows, picks
' torque scaling multipliers and display formats from unit and gear settings, and opens, shares
' and closes the Modbus link to a controller. Port use is counted: ProjectPortOpen raises
' OpenCounter and ProjectPortClose lowers it, closing the link only when the count reaches zero.
' CheckPortBusy and ReleasePortBusy queue callers in order through spindle 0's WaitQueue and
' BusyFlag. GetUnitKeta and GetMaxMinFormat are paired: for the same inputs, the multiplier is 10
' raised to the number of decimal places in the returned format.
Option Explicit On
Imports System.Threading
Imports System.IO
Imports System.Reflection

Partial Module MdlHNRCommon
    '***********************************************************************
    '*  Function   : プロジェクトフォームCLOSE
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Sub ProjectFormClose(ByRef Pro As STR_PROJECT)

        ' GL_CloseFlag is True only while the loop below closes windows, and is set back to False
        ' after all ten spindles have been visited.
        GL_CloseFlag = True
        ' Visits all ten spindle slots. Each window's _W reference is used only when its matching
        ' _Flag says that window is open.
        For I As Integer = 0 To 9

            'システム設定画面開いてる？
            If Pro.Spindle(I).frmSystemSetup_Flag = True Then
                Pro.Spindle(I).frmSystemSetup_W.Close()
            End If

            'システム設定画面開いてる？
            If Pro.Spindle(I).frmTraceArmSystemSetup_Flag = True Then
                Pro.Spindle(I).frmTraceArmSystemSetup_W.Close()
            End If

            'システムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmSystemParameterSetup_Flag = True Then
                Pro.Spindle(I).frmSystemParameterSetup_W.Close()
            End If

            'プログラムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmProgramParameterSetup_Flag = True Then
                Pro.Spindle(I).frmProgramParameterSetup_W.Close()
            End If

            'ジョブパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmJobParameterSetup_Flag = True Then
                Pro.Spindle(I).frmJobParameterSetup_W.Close()
            End If

            'オペレーション結果表示(I)画面開いてる？
            If Pro.Spindle(I).frmFasteningResultView_Flag = True Then
                Pro.Spindle(I).frmFasteningResultView_W.Close()
            End If
            'ID AREA 紐付画面開いてる？
            If Pro.Spindle(I).frmIDAreaAssign_Flag = True Then
                Pro.Spindle(I).frmIDAreaAssign_W.Close()
            End If

            'オペレーション結果紐付画面開いてる？
            If Pro.Spindle(I).frmFasteningResultAssign_Flag = True Then
                Pro.Spindle(I).frmFasteningResultAssign_W.Close()
            End If

            'PFCS設定画面開いてる？
            If Pro.Spindle(I).frmPFCSSetup_Flag = True Then
                Pro.Spindle(I).frmPFCSSetup_W.Close()
            End If

            'タイマー設定画面開いてる？
            If Pro.Spindle(I).frmTimeSetup_Flag = True Then
                Pro.Spindle(I).frmTimeSetup_W.Close()
            End If

            'トルク・角度モニター画面開いてる？
            If Pro.Spindle(I).frmTorqueAndAngleMonitor_Flag = True Then
                Pro.Spindle(I).frmTorqueAndAngleMonitor_W.Close()
            End If

            'システムエラー結果表示画面開いてる？
            If Pro.Spindle(I).frmSystemErrorResultView_Flag = True Then
                Pro.Spindle(I).frmSystemErrorResultView_W.Close()
            End If

            'I/O出力画面開いてる？
            If Pro.Spindle(I).frmIOManualOutput_Flag = True Then
                Pro.Spindle(I).frmIOManualOutput_W.Close()
            End If

            'トルク波形グラフ画面開いてる？
            If Pro.Spindle(I).frmTorqueCurveHistory_Flag = True Then
                Pro.Spindle(I).frmTorqueCurveHistory_W.Close()
            End If

            '締付・角度モニター画面開いてる？
            If Pro.Spindle(I).frmFasteningResultMonitor_Flag = True Then
                Pro.Spindle(I).frmFasteningResultMonitor_W.Close()
            End If

            'パネルメンテナンス画面開いてる？
            If Pro.Spindle(I).frmPanelMonitor_Flag = True Then
                Pro.Spindle(I).frmPanelMonitor_W.Close()
            End If

            'トルク波形グラフモニター画面開いてる？
            If Pro.Spindle(I).frmTorqueCurveMonitor_Flag = True Then
                Pro.Spindle(I).frmTorqueCurveMonitor_W.Close()
            End If

            'ベリファイプログラム設定画面開いてる？
            If Pro.Spindle(I).frmVerify_Flag = True Then
                Pro.Spindle(I).frmVerify_W.Close()
            End If

            '統計分析結果表示画面開いてる？
            If Pro.Spindle(I).frmStatisticsResultView_Flag = True Then
                Pro.Spindle(I).frmStatisticsResultView_W.Close()
            End If

            'PLCラダー画面開いてる？
            If Pro.Spindle(I).frmPlcLadder_Flag = True Then
                Pro.Spindle(I).frmPlcLadder_W.Close()
            End If

            'フィールドバスI/O設定画面(I)開いてる？
            If Pro.Spindle(I).frmFieldBusIOAssign_Flag = True Then
                Pro.Spindle(I).frmFieldBusIOAssign_W.Close()
            End If

            'システムパラメータ(マルチチャンネル)設定画面開いてる？
            If Pro.Spindle(I).frmMultiChannelParameterSetup_Flag = True Then
                Pro.Spindle(I).frmMultiChannelParameterSetup_W.Close()
            End If
            'LED画面開いてる？
            If Pro.Spindle(I).frmToolLEDAssign_Flag = True Then
                Pro.Spindle(I).frmToolLEDAssign_W.Close()
            End If

            'REXアームシステムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmTraceArmSystemParameterSetup_Flag = True Then
                Pro.Spindle(I).frmTraceArmSystemParameterSetup_W.Close()
            End If

            'REXアームジョブパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmTraceJobParameterSetup_Flag = True Then
                Pro.Spindle(I).frmTraceJobParameterSetup_W.Close()
            End If
            ' The trace monitor window is checked and closed in the same way as the windows above.
            If Pro.Spindle(I).frmTraceMonitor_Flag = True Then
                Pro.Spindle(I).frmTraceMonitor_W.Close()
            End If

            'エネルギーセーブ画面開いてる？
            If Pro.Spindle(I).frmEnergyScan_Flag = True Then
                Pro.Spindle(I).frmEnergyScan_W.Close()
            End If

            'LQIチェック画面開いてる？
            If Pro.Spindle(I).frmLQICheck_Flag = True Then
                Pro.Spindle(I).frmLQICheck_W.Close()
            End If

            'ID・登録工具ネットワーク設定画面開いてる？
            If Pro.Spindle(I).frmToolsNetSetup_Flag = True Then
                Pro.Spindle(I).frmToolsNetSetup_W.Close()
            End If

            'ソケットトレース用設定画面開いてる？
            If Pro.Spindle(I).frmSocketTraySetup_Flag = True Then
                Pro.Spindle(I).frmSocketyTraySetup_W.Close()
            End If


        Next
        GL_CloseFlag = False

    End Sub
    '***********************************************************************
    '*  Function   : プロジェクト内フォームOpenチェック
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function projectFormOpenCheck(ByRef Pro As STR_PROJECT) As Boolean
        ' Tests fewer windows than ProjectFormClose closes: trace, PFCS, LED, energy, LQI,
        ' tools-net and socket tray windows are not tested here. It also tests the maintenance log
        ' window, which ProjectFormClose does not close.
        Dim openFormFlag As Boolean = False
        Dim ret As Boolean
        ' The result is True when any listed window is open on any of the ten spindles.
        For I As Integer = 0 To 9

            ' System setup window open?
            If Pro.Spindle(I).frmSystemSetup_Flag = True Then
                openFormFlag = True
            End If

            'システムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmSystemParameterSetup_Flag = True Then
                openFormFlag = True
            End If

            'プログラムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmProgramParameterSetup_Flag = True Then
                openFormFlag = True
            End If

            'ジョブパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmJobParameterSetup_Flag = True Then
                openFormFlag = True
            End If

            'オペレーション結果表示(I)画面開いてる？
            If Pro.Spindle(I).frmFasteningResultView_Flag = True Then
                openFormFlag = True
            End If

            'ID AREA 紐付画面開いてる？
            If Pro.Spindle(I).frmIDAreaAssign_Flag = True Then
                openFormFlag = True
            End If

            'オペレーション結果紐付画面開いてる？
            If Pro.Spindle(I).frmFasteningResultAssign_Flag = True Then
                openFormFlag = True
            End If

            'タイマー設定画面開いてる？
            If Pro.Spindle(I).frmTimeSetup_Flag = True Then
                openFormFlag = True
            End If

            'トルク・角度モニター画面開いてる？
            If Pro.Spindle(I).frmTorqueAndAngleMonitor_Flag = True Then
                openFormFlag = True
            End If

            'システムエラー結果表示画面開いてる？
            If Pro.Spindle(I).frmSystemErrorResultView_Flag = True Then
                openFormFlag = True
            End If

            'I/O出力画面開いてる？
            If Pro.Spindle(I).frmIOManualOutput_Flag = True Then
                openFormFlag = True
            End If

            'メンテナンスログ画面開いてる？
            If Pro.Spindle(I).frmMentenanceLog_Flag = True Then
                openFormFlag = True
            End If

            'トルク波形グラフ画面開いてる？
            If Pro.Spindle(I).frmTorqueCurveHistory_Flag = True Then
                openFormFlag = True
            End If

            '締付・角度モニター画面開いてる？
            If Pro.Spindle(I).frmFasteningResultMonitor_Flag = True Then
                openFormFlag = True
            End If

            'パネルメンテナンス画面開いてる？
            If Pro.Spindle(I).frmPanelMonitor_Flag = True Then
                openFormFlag = True
            End If

            'トルク波形グラフモニター画面開いてる？
            If Pro.Spindle(I).frmTorqueCurveMonitor_Flag = True Then
                openFormFlag = True
            End If

            'ベリファイプログラム設定画面開いてる？
            If Pro.Spindle(I).frmVerify_Flag = True Then
                openFormFlag = True
            End If

            '統計分析結果表示画面開いてる？
            If Pro.Spindle(I).frmStatisticsResultView_Flag = True Then
                openFormFlag = True
            End If

            'PLCラダー画面開いてる？
            If Pro.Spindle(I).frmPlcLadder_Flag = True Then
                openFormFlag = True
            End If

            'フィールドバスI/O設定画面(I)開いてる？
            If Pro.Spindle(I).frmFieldBusIOAssign_Flag = True Then
                openFormFlag = True
            End If

            'システムパラメータ(マルチチャンネル)設定画面開いてる？
            If Pro.Spindle(I).frmMultiChannelParameterSetup_Flag = True Then
                openFormFlag = True
            End If

            ' Stops at the first spindle that has an open window. The result would be the same
            ' without this exit; only fewer flags are read.
            If openFormFlag = True Then
                Exit For
            End If

        Next

        ret = openFormFlag
        Return ret

    End Function
    '***********************************************************************
    '*  Function   : プロジェクト内フォームEditチェック
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function projectFormEditCheck(ByRef Pro As STR_PROJECT) As Boolean
        Dim ret As Boolean
        ' Reads the _Edit flags, not the open flags. This list includes the channel/job assignment
        ' window, which neither of the two routines above checks.
        Dim openFormFlag As Boolean = False
        For I As Integer = 0 To 9

            'ジョブ紐付画面開いてる？
            If Pro.Spindle(I).frmChannelAndJobAssign_Edit = True Then
                openFormFlag = True
            End If
            'システムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmSystemParameterSetup_Edit = True Then
                openFormFlag = True
            End If

            'プログラムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmProgramParameterSetup_Edit = True Then
                openFormFlag = True
            End If

            'ジョブパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmJobParameterSetup_Edit = True Then
                openFormFlag = True
            End If

            'ID AREA 紐付画面開いてる？
            If Pro.Spindle(I).frmIDAreaAssign_Edit = True Then
                openFormFlag = True
            End If

            'オペレーション結果紐付画面開いてる？
            If Pro.Spindle(I).frmFasteningResultAssign_Edit = True Then
                openFormFlag = True
            End If

            'PLCラダー画面開いてる？
            If Pro.Spindle(I).frmPlcLadder_Edit = True Then
                openFormFlag = True
            End If

            'フィールドバスI/O設定画面(I)開いてる？
            If Pro.Spindle(I).frmFieldBusIOAssign_Edit = True Then
                openFormFlag = True
            End If

            'システムパラメータ(マルチチャンネル)設定画面開いてる？
            If Pro.Spindle(I).frmMultiChannelParameterSetup_Edit = True Then
                openFormFlag = True
            End If

            'LED画面開いてる？
            If Pro.Spindle(I).frmToolLEDAssign_Edit = True Then
                openFormFlag = True
            End If
            'REXアームシステムパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmTraceArmSystemParameterSetup_Edit = True Then
                openFormFlag = True
            End If
            'REXジョブパラメータ設定画面開いてる？
            If Pro.Spindle(I).frmTraceJobParameterSetup_Edit = True Then
                openFormFlag = True
            End If
            ' Stops at the first spindle with a window marked as being edited.
            If openFormFlag = True Then
                Exit For
            End If
        Next

        ret = openFormFlag
        Return ret

    End Function
    '***********************************************************************
    '*  Function   : 1/10 倍数取得(スパンドル)
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetUnitKeta(ByVal sp As STR_SPINDLE) As Double

        ' Collects the unit and gear settings of one spindle so the four-argument overload can do
        ' the actual selection.
        Dim unit As Integer = sp.SysPara.S_PRM_UNIT
        Dim DecelerationGearRatio As Double = sp.Tool.dblDecelerationGearRatio
        Dim ExGearSelect As Integer = sp.SysPara.S_PRM_EX_GEAR_SELECT
        ' Division by 100 turns the stored ratio into a Double, so a stored 250 becomes 2.5 before
        ' it is compared with the tool's reduction ratio.
        Dim GearRatio As Double = sp.SysPara.S_PRM_EX_GEAR_RATIO / 100

        ' Both forms of GetUnitKeta give identical results for the same settings.
        GetUnitKeta = GetUnitKeta(DecelerationGearRatio, unit, ExGearSelect, GearRatio)

    End Function
    '***********************************************************************
    '*  Function   : 1/10 倍数取得(スパンドル)
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetTrqRateUnitKeta(ByVal sp As STR_SPINDLE) As Double

        Dim ret As Double
        ' Sets the calling thread's culture from gCulture. The change stays in effect after the
        ' function returns.
        Dim sCulture As New System.Globalization.CultureInfo(gCulture)
        System.Threading.Thread.CurrentThread.CurrentCulture = sCulture
        'ツール最大トルクレート演算式（マニュアル・ツール設定マニュアル）
        If sp.SysPara.S_PRM_UNIT = 0 Then   'kgf-cm
            ret = 100.0#
        ElseIf sp.SysPara.S_PRM_UNIT = 1 Then    'N・cm
            ret = 1000.0#
        ElseIf sp.SysPara.S_PRM_UNIT = 2 Then  'kgf-mm
            ret = 100.0#
        ElseIf sp.SysPara.S_PRM_UNIT = 3 Then 'N・m
            ret = 10.0#
        Else                                    '上記以外はデフォルト
            ret = 100.0#
        End If

        Return ret
    End Function
    '***********************************************************************
    '*  Function   : 1/10 倍数取得
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetUnitKeta(ByVal DecelerationGearRatio As Double, ByVal unit As Integer, _
                                ByVal ExGearSelect As Integer, ByVal GearRatio As Double) As Double

        '2桁用
        'OK    KGCM,1241.000=非該当,1302.236=該当
        'OK    KGCM,1241.00 =非該当,1302.24 =該当
        'OK    KGCM,1362.00 =非該当,1429.14 =該当

        'NG    KGCM,1793.00 =非該当,1881.33 =該当
        '3桁用
        'OK    NCM,12410.00=非該当,13022.36=該当
        Dim ret As Double
        ' work starts as the base multiplier for the unit. The gear branches below may replace it
        ' with one tenth of that value.
        Dim work As Double
        Dim sCulture As New System.Globalization.CultureInfo(gCulture)
        ' Sets the thread culture as a side effect, as GetTrqRateUnitKeta does.
        System.Threading.Thread.CurrentThread.CurrentCulture = sCulture

        'ツール最大トルクレート演算式（マニュアル・ツール設定マニュアル）
        If unit = 0 Then   'kgf-cm
            work = 100.0
        ElseIf unit = 1 Then    'N・cm
            work = 1000.0
        ElseIf unit = 2 Then  'kgf-mm
            work = 100.0
        ElseIf unit = 3 Then 'N・m
            work = 10.0
        Else                                    '上記以外はデフォルト
            work = 100.0
        End If

        ' 外部ギア無しなら変換なし
        If DecelerationGearRatio = 0.0# Then
            ret = work
        Else
            ' 外部ギア1/1000 なら空転防止なし・保護機能なしとする


            If DecelerationGearRatio = 99.99 Then    'HNRでは９９．９９が無限トルク
                ' Each value here is exactly one tenth of the base value for the same unit: unit 1
                ' drops from 1000 to 100, and unit 3 from 10 to 1.
                If unit = 0 Then   'kgf-cm
                    work = 10.0
                ElseIf unit = 1 Then    'N・cm
                    work = 100.0
                ElseIf unit = 2 Then  'kgf-mm
                    work = 10.0
                ElseIf unit = 3 Then 'N・m
                    work = 1.0
                Else
                    work = 10.0
                End If
            Else
                ' 外部ギアFMP 有り
                If ExGearSelect = 1 Then
                    ' FMPギア出力以降機能
                    ' ギア比1 / ギア比2 >= ツール減速比になるとき、ツールの減速比を優先する
                    If DecelerationGearRatio <= GearRatio Then
                        ' Reached only when ExGearSelect is 1 and the tool ratio does not exceed
                        ' the gear ratio. For example, a tool ratio of 2.5 with a stored gear
                        ' ratio of 300 (3.0) drops the multiplier tenfold; a tool ratio of 3.5
                        ' keeps the base value.
                        If unit = 0 Then   'kgf-cm
                            work = 10.0
                        ElseIf unit = 1 Then    'N・cm
                            work = 100.0
                        ElseIf unit = 2 Then   'kgf-mm
                            work = 10.0
                        ElseIf unit = 3 Then 'N・m
                            work = 1.0
                        Else
                            work = 10.0
                        End If
                    End If
                End If
            End If
            ' Any case not matched above (a different ExGearSelect, or a tool ratio above the gear
            ' ratio) returns the base multiplier.
            ret = work
        End If

        Return ret
    End Function
    '***********************************************************************
    '*  Function   : 表示フォーマット取得(スパンドル)
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetMaxMinFormat(ByVal sp As STR_SPINDLE) As String

        ' Gathers the same settings as the spindle form of GetUnitKeta, so the format always
        ' agrees with that multiplier.
        Dim unit As Integer = sp.SysPara.S_PRM_UNIT
        Dim DecelerationGearRatio As Double = sp.Tool.dblDecelerationGearRatio
        Dim ExGearSelect As Integer = sp.SysPara.S_PRM_EX_GEAR_SELECT
        Dim GearRatio As Double = sp.SysPara.S_PRM_EX_GEAR_RATIO / 100

        ' Both forms of GetMaxMinFormat give identical results for the same settings.
        GetMaxMinFormat = GetMaxMinFormat(DecelerationGearRatio, unit, ExGearSelect, GearRatio)

    End Function
    '***********************************************************************
    '*  Function   : 表示フォーマット取得
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetTrqRateMaxMinFormat(ByVal sp As STR_SPINDLE) As String

        Dim ret As String
        Dim sCulture As New System.Globalization.CultureInfo(gCulture)
        ' Sets the thread culture as a side effect, as GetUnitKeta does.
        System.Threading.Thread.CurrentThread.CurrentCulture = sCulture

        'ツール最大トルクレート演算式（マニュアル・ツール設定マニュアル）
        If sp.SysPara.S_PRM_UNIT = 0 Then   'kgf-cm
            ret = "##0.00"
        ElseIf sp.SysPara.S_PRM_UNIT = 1 Then    'N・cm
            ret = "#0.000"
        ElseIf sp.SysPara.S_PRM_UNIT = 2 Then  'kgf-mm
            ret = "##0.00"
        ElseIf sp.SysPara.S_PRM_UNIT = 3 Then 'N・m
            ret = "###0.0"
        Else                                    '上記以外はデフォルト
            ret = "##0.00"
        End If

        Return ret
    End Function
    '***********************************************************************
    '*  Function   : 表示フォーマット取得
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetMaxMinFormat(ByVal DecelerationGearRatio As Double, ByVal unit As Integer, _
                                    ByVal ExGearSelect As Integer, ByVal GearRatio As Double) As String

        '2桁用
        'OK    KGCM,1241.000=非該当,1302.236=該当
        'OK    KGCM,1241.00 =非該当,1302.24 =該当
        'OK    KGCM,1362.00 =非該当,1429.14 =該当

        'NG    KGCM,1793.00 =非該当,1881.33 =該当
        '3桁用
        'OK    NCM,12410.00=非該当,13022.36=該当
        Dim ret As String
        Dim work As String
        Dim sCulture As New System.Globalization.CultureInfo(gCulture)
        ' Sets the thread culture as a side effect, as GetUnitKeta does.
        System.Threading.Thread.CurrentThread.CurrentCulture = sCulture

        'ツール最大トルクレート演算式（マニュアル・ツール設定マニュアル）
        If unit = 0 Then   'kgf-cm
            ' "#" marks an optional digit and "0" a required one. "##0.00" therefore always prints
            ' at least one integer digit and exactly two decimals, so 12.5 gives "12.50".
            work = "##0.00"
        ElseIf unit = 1 Then    'N・cm
            work = "#0.000"
        ElseIf unit = 2 Then  'kgf-mm
            work = "##0.00"
        ElseIf unit = 3 Then 'N・m
            work = "###0.0"
        Else                                    '上記以外はデフォルト
            work = "##0.00"
        End If

        ' 外部ギア無しなら変換なし
        If DecelerationGearRatio = 0.0# Then
            ' No reduction ratio keeps the base format, matching the base multiplier in
            ' GetUnitKeta.
            ret = work
        Else
            ' 外部ギア1/1000 なら空転防止なし・保護機能なしとする


            If DecelerationGearRatio = 99.99 Then    'HNRでは９９．９９が無限トルク
                ' One decimal place fewer than the base format, matching the tenfold lower
                ' multiplier. Unit 3 goes from "###0.0" to "####0".
                If unit = 0 Then   'kgf-cm
                    work = "###0.0"
                ElseIf unit = 1 Then    'N・cm
                    work = "##0.00"
                ElseIf unit = 2 Then  'kgf-mm
                    work = "###0.0"
                ElseIf unit = 3 Then 'N・m
                    work = "####0"
                Else
                    work = "###0.0"
                End If
            Else
                ' 外部ギアFMP 有り
                If ExGearSelect = 1 Then
                    ' FMPギア出力以降機能
                    ' ギア比1 / ギア比2 >= ツール減速比になるとき、ツールの減速比を優先する
                    If DecelerationGearRatio <= GearRatio Then
                        ' Same condition as in GetUnitKeta: ExGearSelect 1 and a tool ratio not
                        ' above the gear ratio.
                        If unit = 0 Then   'kgf-cm
                            work = "###0.0"
                        ElseIf unit = 1 Then    'N・cm
                            work = "##0.00"
                        ElseIf unit = 2 Then   'kgf-mm
                            work = "###0.0"
                        ElseIf unit = 3 Then 'N・m
                            work = "####0"
                        Else
                            work = "###0.0"
                        End If
                    End If
                End If
            End If
            ' Unmatched gear cases return the base format.
            ret = work
        End If

        Return ret
    End Function
    '***********************************************************************
    '*  Function   : ツール最大トルク
    '*  Parameters :  
    '*  Comment    :
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetToolMaxTrq(ByVal sp As STR_SPINDLE, ByVal par As Double, Optional ByVal sw As Integer = 0) As Double
        'バージョンが上がるまで暫定処置
        'ギヤレシオ算出処理が異なる。(Ver3.5　アクセラレータの暫定処置）
        Dim ret As Double

        ' Gear select 0, or a stored ratio of 100 (1:1 after dividing by 100), uses the rated
        ' torque without gear scaling.
        If sp.SysPara.S_PRM_EX_GEAR_SELECT = 0 Or sp.SysPara.S_PRM_EX_GEAR_RATIO = 100 Then
            ' par is a percentage: a rated torque of 50 with par 80 gives 40.
            ret = sp.Tool.lngRateTRQ * (par / 100)
        Else
            ' Otherwise the rated torque is multiplied by the gear ratio. For example, rated 50,
            ' stored ratio 200 and par 80 give 50 × 2 × 0.8 = 80.
            ret = Val(sp.Tool.lngRateTRQ * (sp.SysPara.S_PRM_EX_GEAR_RATIO / 100)) * (par / 100)
        End If
        ' トルク標準表示単位へ変換
        If (sw = 0) Then
            ' With the default sw of 0, the torque is scaled by the spindle's multiplier, so 80
            ' with a multiplier of 100 gives 8000. Any other sw returns the unscaled value.
            ret = ret * GetUnitKeta(sp)
        End If

        GetToolMaxTrq = ret
    End Function
    '***********************************************************************
    '*  Function   : 単位文字列取得
    '*  Parameters :  
    '*  Comment    :
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function GetTanni(ByVal unit As enmUnit) As String
        Dim ret As String

        ' Maps the four enmUnit members to label strings. Any other value returns an empty string.
        If unit = enmUnit.Nm Then
            ret = "N.m"
        ElseIf unit = enmUnit.Kgfm Then
            ret = "kgf.m"
        ElseIf unit = enmUnit.ftlbs Then
            ret = "ft.lbs"
        ElseIf unit = enmUnit.inlbs Then
            ret = "in.lbs"
        Else
            ret = ""
        End If

        Return ret
    End Function
    '***********************************************************************
    '*  Function   : コントローラポートのオープン
    '*  Parameters : 
    '*  Returns    : True=OK, False=NG
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function ProjectPortOpen(ByRef Pro As STR_PROJECT,
                                    ByVal SIdx As Integer, Optional ByVal btn As Boolean = True,
                                    Optional ByVal fsMode As Boolean = False,
                                    Optional ByVal asciiMode As Boolean = False) As Boolean
        ' Opens the spindle's controller link, or shares a link that is already open. It returns
        ' True when the link can be used, and each True must later be matched by one
        ' ProjectPortClose.
        Dim msg As String
        Dim ComName As String
        Dim b As Boolean

        ' ポートは開かれているか？
        If Pro.Spindle(SIdx).OpenFlag = True Then

            ' オープンカウンタをアップ
            Pro.Spindle(SIdx).OpenCounter += 1

            ' A second open of an already-open port only raises OpenCounter. The link closes only
            ' after the same number of ProjectPortClose calls.
            Return True
        End If

        ' If another open of this spindle is still in progress, this call is refused with message
        ' 112 instead of waiting.
        If Pro.Spindle(SIdx).OpenBusyFlag = True Then
            gMsgOut(112, "")
            Return False
        End If

        ' OpenMode 0 marks an attempt in progress. It becomes 1 on success and -1 on failure
        ' below.
        Pro.Spindle(SIdx).OpenMode = 0
        Pro.Spindle(SIdx).OpenBusyFlag = True
        ' オープンしてない？
        ProjectPortOpen = True
        If Pro.Spindle(SIdx).OpenFlag = False Then

            ' The register block is kept between opens. It is rebuilt only when missing or
            ' disposed, which happens after the last ProjectPortClose.
            If Pro.Spindle(SIdx).pMbReg Is Nothing OrElse Pro.Spindle(SIdx).pMbReg.IsDisposed Then
                Pro.Spindle(SIdx).pMbReg = New Modbus.modMbRegister(COIL_ADR_MAX, INPUT_STATUS_ADR_MAX,
                                                             INPUT_REGISTER_ADR_MAX, HOLD_REGISTER_ADR_MAX,
                                                             EXTMF_mFno_MAX, EXTFM_ADR_MAX)
            End If
            Dim isDebug As Boolean = GL_StartIni.DEBUG_FLAG = 1
            ' A new link object wraps the register block on every fresh open. FileSystemMode is
            ' set before any port is opened, and ProjectPortClose sets it back to False.
            Pro.Spindle(SIdx).pMbHnr = New Hnr2K.mbHnr2K(Pro.Spindle(SIdx).pMbReg, isDebug)
            'ファイルシステムモードをセット
            Pro.Spindle(SIdx).pMbHnr.FileSystemMode = fsMode

            ' Port.Sw selects the transport: 0 is serial, 2 uses TCP parameters under the name
            ' "USB", and any other value uses TCP to the configured IP address.
            If Pro.Spindle(SIdx).Port.Sw = 0 Then 'Com
                'OpenPortの前にrs232cのパラメータを設定
                Pro.Spindle(SIdx).pMbHnr.MbMaster.RetrySleepTime = MODBUS_COM_RETRYINTERVAL
                ' Retry timing must be set on MbMaster before OpenPort so that it applies to the
                ' first exchange.
                Pro.Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = MODBUS_COM_WAIT
                Pro.Spindle(SIdx).pMbHnr.MbMaster.CommandRetryMax = MODBUS_COM_RETRYCNT

                ' Port.Com.Port is zero-based: 0 gives "COM1".
                ComName = "COM" & Format(Pro.Spindle(SIdx).Port.Com.Port + 1, "0")
                ' With blnDebugFlag set, the serial settings come from the COM1_* entries in
                ' GL_StartIni. Otherwise they are fixed at 115200, even parity, 8 data bits and 1
                ' stop bit.
                If blnDebugFlag = True Then
                    Pro.Spindle(SIdx).pMbHnr.SetSerPortParam(ComName, GL_StartIni.COM1_BAUDRATE, GL_StartIni.COM1_Parity,
                              GL_StartIni.COM1_DataBits, GL_StartIni.COM1_StopBit, GL_StartIni.COM1_DTR, GL_StartIni.COM1_RTS)
                Else
                    Pro.Spindle(SIdx).pMbHnr.SetSerPortParam(ComName, "115200", "Even", "8", "1", COM_1ST_DTR, COM_1ST_RTS)
                End If
                ProjectPortOpen = Pro.Spindle(SIdx).pMbHnr.OpenPort(1, asciiMode) ' Open
                ' 1st Try Baudrate = 115200 & DTR = 0 | Timeout = .5sc
                Dim m As New Hnr2K.mbSysInfo(Pro.Spindle(SIdx).pMbHnr, 1)
                ' A system-info read on unit 1 checks that a controller answers. The address comes
                ' from spindle 0's parameters whatever SIdx is. On failure, the port is closed,
                ' Port.Com.Bps is set to 2 and the port is reopened at 38400 with the second
                ' DTR/RTS settings. That second OpenPort result is returned without another probe.
                If m.ReadSysInfo(Pro.Spindle(0).SysPara.S_PRM_CODE_ADDRESS) = False Then
                    ' 2nd Try Baudrate = 38400 & DTR = 1
                    Pro.Spindle(SIdx).pMbHnr.ClosePort()
                    Pro.Spindle(SIdx).Port.Com.Bps = 2
                    If blnDebugFlag = True Then
                        Pro.Spindle(SIdx).pMbHnr.SetSerPortParam(ComName, GL_StartIni.COM2_BAUDRATE, GL_StartIni.COM2_Parity,
                                  GL_StartIni.COM2_DataBits, GL_StartIni.COM2_StopBit, GL_StartIni.COM2_DTR, GL_StartIni.COM2_RTS)
                    Else
                        Pro.Spindle(SIdx).pMbHnr.SetSerPortParam(ComName, "38400", "Even", "8", "1", COM_2ST_DTR, COM_2ST_RTS)
                    End If
                    ProjectPortOpen = Pro.Spindle(SIdx).pMbHnr.OpenPort(1, asciiMode)  ' Open
                End If

            ElseIf Pro.Spindle(SIdx).Port.Sw = 2 Then ' HNR Offline FileSystem

                'OpenPortの前にtcpのパラメータを設定
                Pro.Spindle(SIdx).pMbHnr.MbMaster.RetrySleepTime = 3000
                Pro.Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = 3000
                Pro.Spindle(SIdx).pMbHnr.MbMaster.CommandRetryMax = 3
                ComName = "USB"
                ' The port from Pro.iniFile.COMM_PORTHNR and the value 6565 are passed to
                ' SetTcpPortParam as they are.
                Pro.Spindle(SIdx).pMbHnr.SetTcpPortParam(ComName, Pro.iniFile.COMM_PORTHNR, 6565)
                ProjectPortOpen = Pro.Spindle(SIdx).pMbHnr.OpenPort(4, False)

            Else ' Lan
                'OpenPortの前にtcpのパラメータを設定
                Pro.Spindle(SIdx).pMbHnr.MbMaster.RetrySleepTime = 3000
                Pro.Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = 3000
                Pro.Spindle(SIdx).pMbHnr.MbMaster.CommandRetryMax = 3
                ComName = Pro.Spindle(SIdx).Port.Lan.IPAddress
                Pro.Spindle(SIdx).pMbHnr.SetTcpPortParam(ComName, Pro.iniFile.COMM_PORTHNR, 6565)
                ProjectPortOpen = Pro.Spindle(SIdx).pMbHnr.OpenPort(2, False)
            End If


            'オープンエラー？
            If ProjectPortOpen = False Then
                ' The message is shown only when btn is True. The link object is disposed, but the
                ' register block is kept for the next attempt.
                If btn Then
                    msg = String.Format(gCommonMsgData(3), ComName) 'PORT1 is not opened. Please check communication setting.(PORT1通信できません。通信設定を確認してください)
                    gMsgOut(6, msg)
                End If

                Pro.Spindle(SIdx).OpenMode = -1
                Pro.Spindle(SIdx).OpenFlag = False
                Pro.Spindle(SIdx).pMbHnr.Dispose()
                gOutPutLog("MdlHNRCommon", MethodBase.GetCurrentMethod.ToString, "Port Open Error")
            Else
                ' Success sets OpenMode 1, OpenFlag and the first count, so later opens take the
                ' shared path at the top.
                Pro.Spindle(SIdx).OpenMode = 1    'お互いの通信が同期している
                Pro.Spindle(SIdx).OpenFlag = True
                ' オープンカウンタをアップ
                Pro.Spindle(SIdx).OpenCounter += 1
            End If
        Else
            gMsgOut(112, "") 'Already Communicating(他のユーザーが使用中です)
            ProjectPortOpen = False
            gOutPutLog("MdlHNRCommon", MethodBase.GetCurrentMethod.ToString, "Port Using")
        End If
        ' OpenBusyFlag is cleared after both success and failure, so a failed open does not block
        ' the next attempt.
        b = ProjectPortOpen
        'ビジー解除
        Pro.Spindle(SIdx).OpenBusyFlag = False
        Return b

    End Function
    '***********************************************************************
    '*  Function   : DEVICEコントローラポートのオープン
    '*  Parameters : 
    '*  Returns    : True=OK, False=NG
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function DevicePortOpen(ByRef pMbReg As Modbus.modMbRegister, ByRef pMbHnr As Hnr2K.mbHnr2K,
                                    PortInfo As STR_PORT, Optional ByVal asciiMode As Boolean = False) As Boolean
        ' Builds a link into variables owned by the caller instead of spindle fields. pMbReg is
        ' reused unless missing or disposed, and pMbHnr is always replaced. There is no counting,
        ' no busy flag and no second baud rate attempt.
        Dim ComName As String
        Dim ret As Boolean
        Dim isDebug As Boolean

        ' オープンしてない？
        ret = True

        If pMbReg Is Nothing OrElse pMbReg.IsDisposed Then
            pMbReg = New Modbus.modMbRegister(COIL_ADR_MAX, INPUT_STATUS_ADR_MAX, INPUT_REGISTER_ADR_MAX,
                                              HOLD_REGISTER_ADR_MAX, EXTMF_mFno_MAX, EXTFM_ADR_MAX)
        End If
        isDebug = GL_StartIni.DEBUG_FLAG = 1
        pMbHnr = New Hnr2K.mbHnr2K(pMbReg, isDebug)

        ' Only serial links are supported here. Any other Sw returns False at once.
        If PortInfo.Sw = 0 Then 'Com
            'OpenPortの前にrs232cのパラメータを設定
            pMbHnr.MbMaster.RetrySleepTime = MODBUS_COM_RETRYINTERVAL
            pMbHnr.MbMaster.WaitRecvTimerT = MODBUS_COM_WAIT
            pMbHnr.MbMaster.CommandRetryMax = MODBUS_COM_RETRYCNT

            ComName = "COM" & Format(PortInfo.Com.Port + 1, "0")
            If blnDebugFlag = True Then
                pMbHnr.SetSerPortParam(ComName, GL_StartIni.COM1_BAUDRATE, GL_StartIni.COM1_Parity,
                          GL_StartIni.COM1_DataBits, GL_StartIni.COM1_StopBit, GL_StartIni.COM1_DTR, GL_StartIni.COM1_RTS)
            Else
                ' Same fixed serial settings as the first attempt in ProjectPortOpen.
                pMbHnr.SetSerPortParam(ComName, "115200", "Even", "8", "1", COM_1ST_DTR, COM_1ST_RTS)
            End If
            ret = pMbHnr.OpenPort(1, asciiMode)
        Else 'LAN から　使用不能!!
            Return False
        End If

        'オープンエラー？
        If ret = False Then
            ' On failure the new link is disposed, but it is still what the caller's pMbHnr refers
            ' to.
            pMbHnr.Dispose()
            gOutPutLog("MdlHNRCommon", MethodBase.GetCurrentMethod.ToString, "Port Open Error")
        End If

        Return ret
    End Function
    '***********************************************************************
    '*  Function   : Check Port Status Busy/Idle
    '*  Parameters : FuncName=サブルーチン名, remoteName=スピンドル名
    '*  Returns    : True=Busyから解除された, False=WAIT_QUE
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function CheckPortBusy(ByRef Pro As STR_PROJECT, SIdx As Integer, strFuncName As String) As Boolean

        ' The SIdx argument is replaced by 0, so every spindle of the project shares spindle 0's
        ' queue, BusyFlag and OpenFlag.
        SIdx = 0
        ' キュー挿入
        While Not Monitor.TryEnter(Pro.Spindle(SIdx).WaitQueue)
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(30)
        End While
        ' Callers are identified only by strFuncName. Two waiters with the same name cannot be
        ' told apart, and whichever checks first takes the head entry.
        Pro.Spindle(SIdx).WaitQueue.Enqueue(strFuncName)
        Monitor.Exit(Pro.Spindle(SIdx).WaitQueue)

        ' Each pass takes the lock, tests the exit conditions, then releases the lock and yields
        ' before trying again.
        Do
            ' 待機ループ
            While Not Monitor.TryEnter(Pro.Spindle(SIdx).WaitQueue) ' Busyフラグのロックを取得できなかったら
                System.Windows.Forms.Application.DoEvents()         ' 一端、他処理を行う
                System.Threading.Thread.Sleep(30)
            End While

            'ポートが閉じられていたら終了
            If Pro.Spindle(SIdx).OpenFlag = False Then
                'キュー全て開放
                Do While (Pro.Spindle(SIdx).WaitQueue.Count > 0)
                    ' When the port is closed, all pending names are discarded. Every other waiter
                    ' then leaves with False through the empty-queue check.
                    Pro.Spindle(SIdx).WaitQueue.Dequeue()
                Loop
                Monitor.Exit(Pro.Spindle(SIdx).WaitQueue)
                Return False
            End If

            'キューが空なら終了
            If Pro.Spindle(SIdx).WaitQueue.Count <= 0 Then
                ' An empty queue means this caller's entry was removed by the closed-port branch
                ' in another waiter.
                Monitor.Exit(Pro.Spindle(SIdx).WaitQueue)
                Return False
            End If

            ' 自分がキューの先頭にいるなら処理OK
            If Pro.Spindle(SIdx).WaitQueue.Peek = strFuncName Then
                ' Only the head of the queue may proceed, and only while BusyFlag is False. With
                ' queue [A, B], A takes the flag and is removed; B becomes head and waits until
                ' ReleasePortBusy clears the flag. True means the caller now holds BusyFlag and
                ' must call ReleasePortBusy.
                If Pro.Spindle(SIdx).BusyFlag = False Then
                    Pro.Spindle(SIdx).BusyFlag = True
                    Pro.Spindle(SIdx).WaitQueue.Dequeue()
                    Monitor.Exit(Pro.Spindle(SIdx).WaitQueue)
                    Return True
                End If
            End If

            'Busyフラグが解除されるまで待つ
            Monitor.Exit(Pro.Spindle(SIdx).WaitQueue)
            ' 一端、他処理を行う
            System.Windows.Forms.Application.DoEvents()
            ' The caller is either not at the head or blocked by BusyFlag, so the lock is released
            ' and the loop yields before checking again.
            System.Threading.Thread.Sleep(30)
        Loop

    End Function
    '***********************************************************************
    '*  Function   : 指定された処理用に使用していたBusyフラグを解除する
    '*  Parameters : WaitFuncName=サブルーチン名, remoteName=スピンドル名
    '*  Returns    : True=最後まで処理が行われた
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function ReleasePortBusy(ByRef Pro As STR_PROJECT, SIdx As Integer) As Boolean

        ' Forced to 0 to match CheckPortBusy, so the flag cleared is the one that routine set.
        SIdx = 0
        ' ロック取得
        While Not Monitor.TryEnter(Pro.Spindle(SIdx).WaitQueue)
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(30)
        End While

        ' Clearing BusyFlag under the queue lock lets the next head waiter in CheckPortBusy take
        ' it. The queue itself is not touched.
        Pro.Spindle(SIdx).BusyFlag = False

        Monitor.Exit(Pro.Spindle(SIdx).WaitQueue)

        ' Returns False when the port was closed while the caller held the flag.
        Return Pro.Spindle(SIdx).OpenFlag

    End Function
    '***********************************************************************
    '*  Function   : コントローラポートのクローズ
    '*  Parameters : 
    '*  Returns    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Sub ProjectPortClose(ByRef Pro As STR_PROJECT, SIdx As Integer, Optional ByVal btn As Boolean = True)

        ' クローズしてない？
        If Pro.Spindle(SIdx).OpenFlag = False Then Exit Sub


        ' オープンカウンタをダウン
        Pro.Spindle(SIdx).OpenCounter -= 1
        ' オープンカウンタがゼロになったらクローズする
        If Pro.Spindle(SIdx).OpenCounter <= 0 Then
            ' The counter is held at zero. A port opened twice has a count of 2: the first close
            ' leaves 1 and the port open, and the second reaches 0 and closes it.
            Pro.Spindle(SIdx).OpenCounter = 0
            'クローズ
            Pro.Spindle(SIdx).pMbHnr.ClosePort()
            'ファイルシステムモードを解除
            Pro.Spindle(SIdx).pMbHnr.FileSystemMode = False

            ' The register at ID 1 in the link is replaced by spindle 0's block. Then this
            ' spindle's block is disposed, so the next ProjectPortOpen builds a fresh one because
            ' IsDisposed is True.
            Pro.Spindle(SIdx).pMbHnr.SetMbRegisterByID(1, Pro.Spindle(0).pMbReg) 'アドレス１のMbRegisterを置き換える
            Pro.Spindle(SIdx).pMbReg.Dispose()

            ' OpenFlag is cleared last. Waiters in CheckPortBusy then empty the queue and return
            ' False.
            Pro.Spindle(SIdx).OpenFlag = False
        End If

    End Sub
    '***********************************************************************
    '*  Function   : コントローラ通信文エラー処理
    '*  Parameters : 
    '*  Returns    : 
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function PortError(ByVal No As Integer, ByVal ID As Integer, ByVal pname As String) As Integer
        Dim sMsg As String
        Dim ioErrCode As Integer
        ' The code is returned unchanged. This function only reports it to the user.
        ioErrCode = No

        Select Case No
            ' Code 1 shows no message.
            Case 1

            Case -1
                ' -1 shows the communication-setting message with the port name and spindle
                ' number.
                sMsg = String.Format(gCommonMsgData(13), pname & "-SPD:" & ID)
                gMsgOut(6, sMsg)    'No control unit found, please check the communication setting.  制御ユニットが見つかりません。通信設定を確認してください

            Case -2
                ' -2, -3 and -4 share message 12 and differ only in the tag added to the port
                ' name.
                sMsg = String.Format(gCommonMsgData(12), pname & "-WRITING SPD:" & ID)
                gMsgOut(8, sMsg)        'Internal SUB Caller Error！　内部プログラムエラーです。

            Case -3
                sMsg = String.Format(gCommonMsgData(12), pname & "-NOT_READ SPD:" & ID)
                gMsgOut(8, sMsg)        'Internal SUB Caller Error！　内部プログラムエラーです。

            Case -4
                sMsg = String.Format(gCommonMsgData(12), pname & "-PARAM_ERR SPD:" & ID)
                gMsgOut(8, sMsg)        'Internal SUB Caller Error！　内部プログラムエラーです。

            Case -5 'no ack but started so file busy
                ' -5 shows message 58 without port or spindle details.
                gMsgOut(58, "")      'Busy？％１にコントロール中です

            Case Else
                ' Any other code uses message 12 with the plain port and spindle label.
                sMsg = String.Format(gCommonMsgData(12), pname & "-SPD:" & ID)
                gMsgOut(8, sMsg)        'Internal SUB Caller Error！　内部プログラムエラーです。
        End Select

        PortError = ioErrCode

    End Function
    '***********************************************************************
    '*  Function   : プロジェクトすべてのポートオープン状態をチェック
    '*  Parameters : 
    '*  Returns    : True=すべてCLOSE, False=オープン中
    '*  Comment    : 
    '*  History    : 2019/01/01
    '***********************************************************************
    Public Function ProjectPortCheck() As Boolean
        Dim ret As Boolean
        ret = True

        ' Only projects with Use = 1 are checked, and only their spindle 0's OpenFlag. The result
        ' is True when none of those is open, including when no project is in use.
        For i As Integer = 0 To 9
            If GL_System.Project(i).Use = 1 Then
                If GL_System.Project(i).Spindle(0).OpenFlag = True Then
                    ret = False
                End If
            End If
        Next

        Return ret
    End Function

End Module
