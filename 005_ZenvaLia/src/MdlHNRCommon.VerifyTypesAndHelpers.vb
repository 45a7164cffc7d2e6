' Shared helper routines for this module, mostly independent of one another. They cover a
' verification record layout, a Shift_JIS single-byte text check, and two-way tables between
' numeric LED codes and colour/flash pairs. Other routines search tree nodes by text, test
' tick-count timeouts with wraparound, and keep sorted position lists for the trace fastening
' monitor. The rest raise project update flags, remap fieldbus type values by controller type,
' append debug log lines to the shared GL_System list while blnDebugFlag is set, list COM ports,
' and replace Spread scroll bar context menus.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread

Partial Module MdlHNRCommon

#Region "本ソース内で使用する構造体定義"
    ''' <summary>
    ''' Members are numbered from 1, so a zero or default value of this enum matches no named kind.
    ''' </summary>
    Private Enum enmVerifyKind
        ProgramParam = 1
        SystemParam = 2
        SystemInfo = 3
        JobParam = 4
        FasteningAssign = 5
        IoAssign = 6
        MultiParam = 7
        PlcLadder = 8
        IdAreaAssign = 9
        TraceJobParam = 10
        TraceSysParam = 11
        TraceFasteningMoni = 12
        SocketTray = 13
    End Enum

    ''' <summary>
    ''' The array is Nothing until a caller sizes it with ReDim.
    ''' </summary>
    Structure STR_VERIFY
        Dim gVerifyDt() As STR_VERIFY_P
    End Structure

    ''' <summary>
    ''' Every field is held as a String, including values such as Row, so callers convert numbers to
    ''' text when filling it.
    ''' </summary>
    Structure STR_VERIFY_P
        Dim Spd As String
        Dim Ch As String
        Dim Job As String
        Dim Plc As String
        Dim Kind As String
        Dim Name As String
        Dim Set1 As String
        Dim Set2 As String
        Dim FromDt As String
        Dim ToDt As String
        Dim Unit As String
        Dim Row As String
    End Structure
#End Region

    ''' <summary>
    ''' Returns True when every character encodes to exactly one Shift_JIS byte. A double-byte
    ''' character makes the byte count exceed the length: "AB" gives 2 bytes for 2 chars and returns
    ''' True, while "A漢" gives 3 bytes for 2 chars and returns False. A Nothing argument returns
    ''' True.
    ''' </summary>
    Public Function checkKanji(ByVal checkData As String) As Boolean
        Dim lngByteCount As Integer
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        checkKanji = True

        If checkData Is Nothing Then Exit Function
        lngByteCount = enc.GetByteCount(checkData)
        If lngByteCount <> checkData.Length Then
            checkKanji = False
        End If

    End Function

    ''' <summary>
    '''Toollｶｯﾄﾗｲﾝの色、点滅を変換するﾌｧﾝｸｼｮﾝ
    ''' </summary>
    Public Sub ConvertToolLedAssignData(ByRef CntrlData As Integer, ByRef MngmntData As STR_LEDASSIGN, ByVal bConvFlag As Boolean)
        ' The index is the control code. Codes 1 to 14 come in pairs per colour, where the odd
        ' code is steady and the even code is flashing (see TableFlash). For example, code 4 gives
        ' Green with Flash.
        Dim TableColor() As LED_ASSIGN_COLOR = New LED_ASSIGN_COLOR() {LED_ASSIGN_COLOR.None, _
    LED_ASSIGN_COLOR.Blue, _
    LED_ASSIGN_COLOR.Blue, _
    LED_ASSIGN_COLOR.Green, _
    LED_ASSIGN_COLOR.Green, _
    LED_ASSIGN_COLOR.Yellow, _
    LED_ASSIGN_COLOR.Yellow, _
    LED_ASSIGN_COLOR.Red, _
    LED_ASSIGN_COLOR.Red, _
    LED_ASSIGN_COLOR.White, _
    LED_ASSIGN_COLOR.White, _
    LED_ASSIGN_COLOR.SkyBlue, _
    LED_ASSIGN_COLOR.SkyBlue, _
    LED_ASSIGN_COLOR.Purple, _
    LED_ASSIGN_COLOR.Purple}
        Dim TableFlash() As LED_ASSIGN_FLASH = New LED_ASSIGN_FLASH() {LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash}
        Dim i As Integer
        Dim j As Integer
        ' True converts the code in CntrlData into MngmntData; False converts MngmntData back into
        ' a code written to CntrlData.
        If bConvFlag = True Then
            ' Codes at or beyond the table length (15 and up) fall back to None/None.
            If CntrlData < TableColor.Length Then
                MngmntData.Color = TableColor(CntrlData)
                MngmntData.Flash = TableFlash(CntrlData)
            Else
                MngmntData.Color = LED_ASSIGN_COLOR.None
                MngmntData.Flash = LED_ASSIGN_FLASH.None
            End If
        Else
            ' Finds the first index with the matching colour, then scans forward from it for the
            ' matching flash. For Green with Flash, i=3 and j=3 (None) does not match, so j=4
            ' matches and the code is 4.
            For i = 0 To TableColor.Length - 1
                If MngmntData.Color = TableColor(i) Then
                    For j = i To TableFlash.Length - 1
                        If MngmntData.Flash = TableFlash(j) Then Exit For
                    Next j
                    Exit For
                End If
            Next i
            ' If no flash matched, j ends equal to the table length. If no colour matched, the
            ' inner loop never ran and j is still 0. Both cases yield code 0.
            If j < TableFlash.Length Then
                CntrlData = j
            Else
                CntrlData = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' 再帰的に子を検索するﾌｧﾝｸｼｮﾝ
    ''' </summary>
    Public Function FindTreeChildNode(ByVal oTreeNode As System.Windows.Forms.TreeNode, _
        ByVal sNodeDispName As String) As System.Windows.Forms.TreeNode
        ' Depth-first, pre-order search of the descendants of oTreeNode, not the node itself.
        ' Returns the first node whose Text equals sNodeDispName, or Nothing if there is none.
        Dim oFindTreeNode As System.Windows.Forms.TreeNode = Nothing
        Dim oClildNode As System.Windows.Forms.TreeNode

        For Each oClildNode In oTreeNode.Nodes
            If oClildNode.Text = sNodeDispName Then
                oFindTreeNode = oClildNode
                Exit For
            End If
            ' Recurses into this child's subtree before moving to the next sibling, so a deep
            ' match under an earlier child wins over a later sibling.
            oFindTreeNode = FindTreeChildNode(oClildNode, sNodeDispName)
            If oFindTreeNode IsNot Nothing Then
                Exit For
            End If
        Next

        Return oFindTreeNode
    End Function

    ''' <summary>
    ''' Checks each root node, then its whole subtree, before the next root. The first match in that
    ''' order is returned, and Nothing if none matches.
    ''' </summary>
    Public Function FindTreeNode(ByVal oTreeView As System.Windows.Forms.TreeView, _
        ByVal sNodeDispName As String) As System.Windows.Forms.TreeNode
        Dim oFindTreeNode As System.Windows.Forms.TreeNode = Nothing
        Dim ii As Integer

        For ii = 0 To oTreeView.Nodes.Count - 1
            If oTreeView.Nodes(ii) IsNot Nothing Then
                If oTreeView.Nodes(ii).Text = sNodeDispName Then
                    oFindTreeNode = oTreeView.Nodes(ii)
                    Exit For
                End If
                oFindTreeNode = FindTreeChildNode(oTreeView.Nodes(ii), sNodeDispName)
                If oFindTreeNode IsNot Nothing Then
                    Exit For
                End If
            End If
        Next

        Return oFindTreeNode
    End Function

    Public Function CheckTimeOut(ByVal StartTimeTick As Integer, ByVal TimeOutValue As Integer) As Boolean
        '時間経過ﾁｪｯｸ処理
        Dim TimeDiff As Long = ((CLng(Environment.TickCount) - StartTimeTick + &H80000000L) And &HFFFFFFFFL) - &H80000000L

        'かなり起動時間が後の場合
        If TimeDiff < 0 Then
            ' A start tick later than now still counts as elapsed time, by its absolute value.
            TimeDiff = TimeDiff * -1
        End If

        ' TickCount counts milliseconds, so TimeOutValue is in ms.
        If TimeDiff >= TimeOutValue Then
            CheckTimeOut = True
        Else
            CheckTimeOut = False
        End If

    End Function

    ''' <summary>
    ''' PanelNo is 1-based. The search is linear over the 99 slots (0 to &amp;H62) of that panel.
    ''' Returns the 1-based slot position of the JobNo/StepNo pair, or 0 if the pair is absent.
    ''' </summary>
    Public Function GetTraceArmFasteningMoniPosNo(ByVal JobNo As Integer, ByVal StepNo As Integer, ByVal Moni As STR_TRACE_FASTEN_MONI, ByVal PanelNo As Integer) As Integer
        Dim ii As Integer
        Dim Ret As Integer = 0

        For ii = 0 To &H62
            If Moni.PanelData(PanelNo - 1).PosData(ii).JobNo = JobNo And _
                    Moni.PanelData(PanelNo - 1).PosData(ii).StepNo = StepNo Then
                Ret = ii + 1
                Exit For
            End If
        Next ii

        GetTraceArmFasteningMoniPosNo = Ret
    End Function

    ''' <summary>
    ''' In each of the three panels, the slots stay sorted by JobNo then StepNo, and a 0/0 slot
    ''' marks an empty slot. The return is the 1-based insert position from the last panel that
    ''' inserted, or 0.
    ''' </summary>
    Public Function TraceArmFasteningMoniPosNoAdd(ByVal JobNo As Integer, ByVal StepNo As Integer, ByRef Moni As STR_TRACE_FASTEN_MONI) As Integer
        Dim kk As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim No As Integer = 0

        For kk = 0 To &H2
            For ii = 0 To &H62
                If Moni.PanelData(kk).PosData(ii).JobNo = JobNo And _
                        Moni.PanelData(kk).PosData(ii).StepNo = StepNo Then
                    ' The pair is already present in this panel, so the panel is left unchanged.
                    Exit For
                End If
                ' Inserts before the first larger key or the first empty slot. For slots
                ' (1,1),(1,3),(0,0), adding (1,2) stops at ii=1 because step 3 > 2, and returns 2.
                If Moni.PanelData(kk).PosData(ii).JobNo > JobNo Or _
                            (Moni.PanelData(kk).PosData(ii).JobNo = JobNo And Moni.PanelData(kk).PosData(ii).StepNo > StepNo) Or _
                            (Moni.PanelData(kk).PosData(ii).JobNo = 0 And Moni.PanelData(kk).PosData(ii).StepNo = 0) Then
                    ' Copies from the top down so each entry moves before its source is
                    ' overwritten. The entry in slot &H62 is discarded.
                    For jj = &H62 To ii + 1 Step -1
                        Moni.PanelData(kk).PosData(jj) = Moni.PanelData(kk).PosData(jj - 1)
                    Next jj
                    ' The slot still holds a copy of the entry that moved up, so Init runs before
                    ' the new keys are written.
                    Moni.PanelData(kk).PosData(ii).Init()
                    Moni.PanelData(kk).PosData(ii).JobNo = JobNo
                    Moni.PanelData(kk).PosData(ii).StepNo = StepNo
                    No = ii + 1
                    Exit For
                End If
            Next ii
        Next kk

        TraceArmFasteningMoniPosNoAdd = No
    End Function

    ''' <summary>
    ''' In each of the three panels, removes the first slot matching JobNo/StepNo. Later entries
    ''' shift down one place, keeping the sorted order.
    ''' </summary>
    Public Sub TraceArmFasteningMoniPosNoDelete(ByVal JobNo As Integer, ByVal StepNo As Integer, ByRef Moni As STR_TRACE_FASTEN_MONI)
        Dim kk As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim No As Integer = 0

        For kk = 0 To &H2
            For ii = 0 To &H62
                If Moni.PanelData(kk).PosData(ii).JobNo = JobNo And _
                        Moni.PanelData(kk).PosData(ii).StepNo = StepNo Then
                    For jj = ii + 1 To &H62
                        Moni.PanelData(kk).PosData(jj - 1) = Moni.PanelData(kk).PosData(jj)
                    Next jj
                    ' The top slot would otherwise duplicate the entry just moved down, so it is
                    ' reinitialised.
                    Moni.PanelData(kk).PosData(&H62).Init()
                    Exit For
                End If
            Next ii
        Next kk

    End Sub

    ''' <summary>
    ''' Works the same way as ConvertToolLedAssignData, but with 19 codes that add Black and Gray
    ''' pairs (15/16 and 17/18).
    ''' </summary>
    Public Sub ConvertTraceFasteningMoniColor(ByRef CntrlData As Integer, ByRef MngmntData As STR_LEDASSIGN, ByVal bConvFlag As Boolean)
        Dim TableColor() As LED_ASSIGN_COLOR = New LED_ASSIGN_COLOR() {LED_ASSIGN_COLOR.None, _
    LED_ASSIGN_COLOR.Blue, _
    LED_ASSIGN_COLOR.Blue, _
    LED_ASSIGN_COLOR.Green, _
    LED_ASSIGN_COLOR.Green, _
    LED_ASSIGN_COLOR.Yellow, _
    LED_ASSIGN_COLOR.Yellow, _
    LED_ASSIGN_COLOR.Red, _
    LED_ASSIGN_COLOR.Red, _
    LED_ASSIGN_COLOR.White, _
    LED_ASSIGN_COLOR.White, _
    LED_ASSIGN_COLOR.SkyBlue, _
    LED_ASSIGN_COLOR.SkyBlue, _
    LED_ASSIGN_COLOR.Purple, _
    LED_ASSIGN_COLOR.Purple, _
    LED_ASSIGN_COLOR.Black, _
    LED_ASSIGN_COLOR.Black, _
    LED_ASSIGN_COLOR.Gray, _
    LED_ASSIGN_COLOR.Gray}
        Dim TableFlash() As LED_ASSIGN_FLASH = New LED_ASSIGN_FLASH() {LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash, _
    LED_ASSIGN_FLASH.None, _
    LED_ASSIGN_FLASH.Flash}
        Dim i As Integer
        Dim j As Integer
        If bConvFlag = True Then
            ' Negative codes and codes of 19 or more map to None/None.
            If CntrlData >= 0 And CntrlData < TableColor.Length Then
                MngmntData.Color = TableColor(CntrlData)
                MngmntData.Flash = TableFlash(CntrlData)
            Else
                MngmntData.Color = LED_ASSIGN_COLOR.None
                MngmntData.Flash = LED_ASSIGN_FLASH.None
            End If
        Else
            For i = 0 To TableColor.Length - 1
                If MngmntData.Color = TableColor(i) Then
                    For j = i To TableFlash.Length - 1
                        If MngmntData.Flash = TableFlash(j) Then Exit For
                    Next j
                    Exit For
                End If
            Next i
            If j < TableFlash.Length Then
                CntrlData = j
            Else
                CntrlData = 0
            End If
        End If
    End Sub

    Public Sub ProjectAllUpdate(ByRef Pro As STR_PROJECT)
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim ll As Integer

        ' Sets the Update flag of the project, and of every section of each spindle up to
        ' SpindleCnt, to 1. This includes all 99 CH, Job and TraceJob entries.
        Pro.Update = 1

        For ii = 0 To Pro.SpindleCnt - 1

            Pro.Spindle(ii).SysPara.Update = 1
            Pro.Spindle(ii).ToolLedAssign.Update = 1
            Pro.Spindle(ii).TraceArmSysPara.Update = 1

            For jj = 0 To &H62
                Pro.Spindle(ii).ProgPara.CH(jj).Update = 1
            Next jj

            For kk = 0 To &H62
                Pro.Spindle(ii).JobPara.Job(kk).Update = 1
            Next kk

            For ll = 0 To &H62
                Pro.Spindle(ii).TraceJobPara.Job(ll).Update = 1
            Next ll

            Pro.Spindle(ii).IOAssign.Update = 1
            Pro.Spindle(ii).ResultAssign.Update = 1
            Pro.Spindle(ii).ResultAssign2.Update = 1
            Pro.Spindle(ii).ResultAssign3.Update = 1
            Pro.Spindle(ii).ResultAssign4.Update = 1
            Pro.Spindle(ii).IdInfo.Update = 1

            Pro.Spindle(ii).ChUseUpdate = 1
            Pro.Spindle(ii).JobUseUpdate = 1
            Pro.Spindle(ii).TraceJobUseUpdate = 1
            Pro.Spindle(ii).TraceFastenMonitorData.Update = 1
            Pro.Spindle(ii).ToolsNetSetupData.Update = 1

            Pro.Spindle(ii).SocketTraySetupData.UpdateSysInfo = 1
            Pro.Spindle(ii).SocketTraySetupData.UpdatePara = 1

        Next ii

    End Sub

    ''' <summary>
    ''' feildbus関連の値を加工するファンクション
    ''' </summary>
    ''' <param name="pro">プロジェクト情報</param>
    ''' <param name="Syspara">システムパラメータ情報</param>
    Public Sub FieldbusConversion(ByRef pro As STR_PROJECT, ByRef Syspara As STR_SYSPARA)
        ' Relies on the enum order: Handy2000 and every later controller type use the Lite table.
        ' Only the values at entries 2 and 4 are translated between the two tables; any other
        ' field type is left as it is.
        If pro.ControllerType >= Enum_ControllerType.Handy2000 Then
            If Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE(2).iTypeValue Then
                Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE_Handy2000Lite(2).iTypeValue
            ElseIf Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE(4).iTypeValue Then
                Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE_Handy2000Lite(4).iTypeValue
            End If
        Else
            ' Older controller types get the general table's values back for the same two entries.
            If Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE_Handy2000Lite(2).iTypeValue Then
                Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE(2).iTypeValue
            ElseIf Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE_Handy2000Lite(4).iTypeValue Then
                Syspara.S_PRM_FIELD_TYPE = geoSTR_FIELDBUS_TYPE(4).iTypeValue
            End If
        End If
    End Sub

    Public Sub SetLogMessageSystemArea(ByVal msg As String)

        ' When blnDebugFlag is False the message is dropped, not queued.
        If blnDebugFlag = False Then
            Exit Sub
        End If
        GL_System.alLogMessage.Add(msg)
    End Sub

    Public Function GetComPort() As ArrayList
        Dim arrList As ArrayList

        Try
            Dim Data() As String = IO.Ports.SerialPort.GetPortNames()
            arrList = New ArrayList(Data)
            'ソート
            '２並びとかも正しくソートするためのカスタムコンパレーター
            arrList.Sort(New MyComparerByfrmAllConnectionPortSetup)
            '重複があれば削除
            For ii As Integer = arrList.Count - 1 To 0 Step -1
                ' The ii <> 0 check short-circuits through AndAlso, so index -1 is never read.
                If ii <> 0 AndAlso arrList.Item(ii).ToString = arrList.Item(ii - 1).ToString Then
                    arrList.RemoveAt(ii)
                End If
            Next ii

        Catch ex As Exception
            ' If enumerating ports throws, the list falls back to COM1 through COM255.
            arrList = New ArrayList
            For ii As Integer = 1 To 255
                arrList.Add("COM" & ii.ToString)
                arrList.Sort(New MyComparerByfrmAllConnectionPortSetup)
            Next ii
        End Try
        Return arrList
    End Function

    ''' <summary>
    ''' ｽｸﾛｰﾙﾊﾞｰにｺﾝﾃｷｽﾄﾒﾆｭｰをNewする
    ''' </summary>
    '2012/05/21 Spread7対応
    'Spreadデフォルトのバーが非表示の時に追加されるコンテキストメニューを外す
    Public Sub DelScrolBarContextMenu(ByRef ParentCntrl As Control)
        ' Visits every nested control recursively. Each Spread vertical or horizontal scroll bar
        ' gets a new, empty ContextMenu in place of its existing one.
        For Each ctl As Control In ParentCntrl.Controls
            Select Case True
                Case TypeOf ctl Is FarPoint.Win.Spread.FpVerticalScrollBar, TypeOf ctl Is FarPoint.Win.Spread.FpHorizontalScrollBar
                    ctl.ContextMenu = New System.Windows.Forms.ContextMenu()
            End Select
            '以下再帰。ネストしている場合に必要
            DelScrolBarContextMenu(ctl)
        Next ctl
    End Sub

End Module
