' Turns one tightening trace record into a comma-separated result line, validates and normalises
' IPv4 text, and sorts table rows by up to three text keys. TrcInfoToEOR writes a column only when
' its flag in assign.DataA is nonzero, so the flags set both the content and the column order of
' the line. Sort3D first turns each key column into comparable text, numbers through NumSortKey
' and dates only when gLang is "US_". It then sorts on the first key and calls SortSub1 on each
' run of equal first keys; SortSub1 sorts on the second key and passes each of its own runs to
' SortSub2. Every step of the sort checks the shared gSortBreak flag, and it pumps Windows
' messages so that the wait dialog and a cancel request can be handled while it runs.
Option Strict Off
Option Explicit On

Imports ZenvaLia.Models


Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports System.Text
Imports Hnr2K
Imports Microsoft.Win32

Partial Module MdlHNRCommon


    ''' <summary>
    ''' 結果データの作成
    ''' </summary>
    ''' <param name="_Project">プロジェクト情報</param>
    ''' <param name="SIdx">スピンドル位置</param>
    ''' <param name="assign"></param>
    ''' <param name="trc">結果データ</param>
    ''' <param name="nType">ニュートン　。　インチポンド</param>
    ''' <returns>結果データ(EOR)</returns>
    ''' <remarks></remarks>
    Public Function TrcInfoToEOR(ByRef _Project As MdlHNRHeader.STR_PROJECT, ByVal SIdx As Integer, ByVal assign As MdlHNRHeader.STR_RESULTASSIGN, ByVal trc As mbTrqCurve.TrcInfoEntity, ByVal nType As Integer) As String
        Dim work As String          '一時ワーク
        Dim a1 As String            '一時ワーク
        Dim dblCurVal As Long       '一時ワーク
        Dim sysPrm As Integer       'パラメータコード
        ' Every field is appended with its own trailing comma, so the finished line ends with a
        ' comma and has no separator before the first field.
        Dim eorStr As StringBuilder = New System.Text.StringBuilder

        '''''''''''''''''''''''''''''''''''''''''''''
        '   ext Columns  enums下  READ 変数
        '''''''''''''''''''''''''''''''''''''''''''''

        Dim Rf As UInt64                '一時ワーク
        Dim Rf2 As UInt32               '一時ワーク
        Dim RfLow As UInt32             '一時ワーク
        Dim RfShift As UInt64           '一時ワーク
        Dim a2 As String                '一時ワーク
        Dim dwResult2 As UInt32         '一時ワーク
        Dim a3 As String                '一時ワーク
        Dim dwResult3 As UInt32         '一時ワーク
        Dim bCCWFlag As Boolean         'CCWフラグ

        '''''''''''''''''''''''''''''''''''''''''''''
        '   ext Columns  enums下  READ 変数
        '''''''''''''''''''''''''''''''''''''''''''''


        Dim sp As STR_SPINDLE = _Project.Spindle(SIdx)
        Dim dblUnit100 As Double    '100%時の現単位の値


        ' The parameter code comes from the selected spindle's system parameters, not from the
        ' trace record.
        sysPrm = sp.SysPara.S_PRM_CODE_ADDRESS
        bCCWFlag = False

        'Wave Form Pointer
        eorStr.Append(trc.TrcPointer & ",")

        'cycle flag
        eorStr.Append(trc.CycFlag & ",")


        'Parameter Code
        If assign.DataA(0) <> 0 Then
            eorStr.Append(sysPrm & ",")
        End If

        'Channel
        If assign.DataA(1) <> 0 Then
            eorStr.Append(trc.Channel & ",")
        End If

        'Tightning Id
        If assign.DataA(2) <> 0 Then
            eorStr.Append(trc.TightningId & ",")
        End If

        If assign.DataA(3) <> 0 Then
            eorStr.Append(trc.YMDhms & ",")
        End If


        ' The direction flag is taken from bit &H40 of ResultBit2 whether or not this column is selected.
        If (Convert.ToUInt32(Mid(trc.ResultBit2.ToString("X16"), 9, 8), 16) And &H40UL) = &H40UL Then
            bCCWFlag = True
        End If

        If assign.DataA(4) <> 0 Then
            a1 = trc.ResultBit.ToString("X16")
            a1 = Mid(a1, 9, 8)
            RfLow = Convert.ToUInt32(a1, 16)
            a1 = trc.ResultBit2.ToString("X16")
            a1 = Mid(a1, 9, 8)
            Rf2 = Convert.ToUInt32(a1, 16)
            ' Rf takes the whole low 32-bit word before Rf2 is masked down to the direction bit,
            ' so the value written below keeps all of its bits.
            Rf = Rf2
            ' The direction flag was already read above; this repeats the same check.
            Rf2 = (Rf2 And &H40UL)
            '*** ref:InitMeasWork() *********************************************
            If Rf2 = &H40UL Then
                bCCWFlag = True
            End If
            '*********************************************************************
            RfShift = &H100000000UL
            ' The low word of ResultBit2 becomes the upper 32 bits and the low word of ResultBit
            ' becomes the lower 32 bits. For example, &H40 and &H5 give 64 × 4294967296 + 5 =
            ' 274877906949.
            Rf = Rf * RfShift + RfLow
            eorStr.Append(Rf & ",")
        End If

        'Final Torque 
        If assign.DataA(5) <> 0 Then
            ' Negated only when bit &H40 of ResultBit2 was found above.
            If bCCWFlag = True Then
                eorStr.Append(trc.FinalTrq * (-1) & ",")
            Else
                eorStr.Append(trc.FinalTrq & ",")
            End If
        End If

        'Final Angle
        If assign.DataA(6) <> 0 Then
            eorStr.Append(trc.FinalAngle & ",")
        End If

        'id Number 
        If assign.DataA(7) <> 0 Then
            ' Null characters padding the ID at either end are removed, so a fixed-size buffer is
            ' written as plain text.
            eorStr.Append(trc.IdNumber.Trim(vbNullChar) & ",")
        End If

        'Job 
        If assign.DataA(8) <> 0 Then
            eorStr.Append(trc.Job & ",")
        End If

        'Job Step 
        If assign.DataA(9) <> 0 Then
            eorStr.Append(trc.JobStep & ",")
        End If

        If assign.DataA(10) <> 0 Then
            eorStr.Append(trc.Counter & ",")
        End If

        'Job Tatal Judge 
        If assign.DataA(11) <> 0 Then
            eorStr.Append(trc.JobTotalJudge & ",")
        End If

        If assign.DataA(12) <> 0 Then
            If bCCWFlag = True Then
                ' Peak torque uses the same direction flag as final torque, so both change sign
                ' together.
                eorStr.Append(trc.PeakTrq * (-1) & ",")
            Else
                eorStr.Append(trc.PeakTrq & ",")
            End If
        End If

        'Seat Torque 
        If assign.DataA(13) <> 0 Then
            ' nType picks the source field: 0 writes SeatTrq and any other value writes
            ' SeatPeakTrq. The same switch chooses the seat time below.
            If nType = 0 Then
                eorStr.Append(trc.SeatTrq & ",")
            Else
                eorStr.Append(trc.SeatPeakTrq & ",")
            End If
        End If

        'M Torque 
        If assign.DataA(14) <> 0 Then
            eorStr.Append(trc.MonitorTrq & ",")
        End If

        'Angle Start Torque 
        If assign.DataA(15) <> 0 Then
            eorStr.Append(trc.AngleStartTrq & ",")
        End If

        'Position Data 1 
        If assign.DataA(16) <> 0 Then
            eorStr.Append(trc.PositionData1 & ",")
        End If

        'Position Data 2 
        If assign.DataA(17) <> 0 Then
            eorStr.Append(trc.PositionData2 & ",")
        End If

        'Position Data 3 
        If assign.DataA(18) <> 0 Then
            eorStr.Append(trc.PositionData3 & ",")
        End If

        ' BTR  lastfasten 
        If assign.DataA(19) <> 0 Then
            eorStr.Append(trc.LastFastenBTRMax & ",")
        End If

        ' Yield Angle 
        If assign.DataA(20) <> 0 Then
            eorStr.Append(trc.YieldAngle & ",")
        End If

        ' Section Current MoN 
        If assign.DataA(21) <> 0 Then
            eorStr.Append(trc.SectionCurMon & ",")
        End If

        ' Final Current MoN 
        If assign.DataA(22) <> 0 Then
            eorStr.Append(trc.FinalCurMon & ",")
        End If

        dblUnit100 = 100


        ' Seat Time 
        If assign.DataA(23) <> 0 Then
            If nType = 0 Then
                ' The time values pass through the Long variable, so they are always written as
                ' whole numbers with no decimal part.
                dblCurVal = trc.PreSeatTrqTime
            Else
                dblCurVal = trc.SeatTime
            End If
            eorStr.Append(dblCurVal & ",")
        End If

        ' Final Time 
        If assign.DataA(24) <> 0 Then
            dblCurVal = trc.FinalTime
            eorStr.Append(dblCurVal & ",")
        End If

        ' Total Time 
        If assign.DataA(25) <> 0 Then
            dblCurVal = trc.TotalTime
            eorStr.Append(dblCurVal & ",")
        End If

        'Target Torque 
        If assign.DataA(26) <> 0 Then
            eorStr.Append(trc.TargetTrq & ",")
        End If

        'Last Torque Min 
        If assign.DataA(27) <> 0 Then
            eorStr.Append(trc.LastTrqMin & ",")
        End If

        'Last Torque Max 
        If assign.DataA(28) <> 0 Then
            eorStr.Append(trc.LastTrqMax & ",")
        End If

        'Peak Torque Min 
        If assign.DataA(29) <> 0 Then
            eorStr.Append(trc.PeakTrqMin & ",")
        End If

        'Peak Torque Max 
        If assign.DataA(30) <> 0 Then
            eorStr.Append(trc.PeakTrqMax & ",")
        End If

        'Target Angle 
        If assign.DataA(31) <> 0 Then
            eorStr.Append(trc.TargetAngle & ",")
        End If

        'Final Angle Min 
        If assign.DataA(32) <> 0 Then
            eorStr.Append(trc.FinalAngleMin & ",")
        End If

        'Final Angle Max 
        If assign.DataA(33) <> 0 Then
            eorStr.Append(trc.FinalAngleMax & ",")
        End If

        'Current Percent Factor
        If assign.DataA(34) <> 0 Then
            ' This column is the spindle's program percent parameter at index 11 multiplied by the
            ' factor that GetUnitKeta returns for this spindle.
            eorStr.Append((sp.dblProgramParameterPercentValue(11) * GetUnitKeta(sp)) & ",")
        End If

        'Current Unit Unit
        If assign.DataA(35) <> 0 Then
            ' A selected column 35 writes only an empty field, which keeps the position of every
            ' later column in place.
            eorStr.Append(",")
        End If

        ' System Error 
        If assign.DataA(36) <> 0 Then
            eorStr.Append(trc.SystemError & ",")
        End If

        'RunDown Angle
        If assign.DataA(37) <> 0 Then
            eorStr.Append(trc.RundownAngle & ",")
        End If

        'ResultBit2
        If assign.DataA(38) <> 0 Then
            a2 = trc.ResultBit2.ToString("X16")
            a2 = Mid(a2, 9, 8)
            ' This writes the low 32 bits of ResultBit2 as an unsigned decimal. For example, a low
            ' word of &H40 is written as 64.
            dwResult2 = Convert.ToUInt32(a2, 16)
            eorStr.Append(dwResult2 & ",")
        End If

        'SelfTap Peak Torque
        If assign.DataA(39) <> 0 Then
            eorStr.Append(trc.SelfTapPeakTrq & ",")
        End If

        'Compensate Torque
        If assign.DataA(40) <> 0 Then
            eorStr.Append(trc.CompensateTrq & ",")
        End If

        '反転モニタートルク
        If assign.DataA(41) <> 0 Then
            eorStr.Append(trc.F_MonTrq & ",")
        End If

        'Seat Torque Min 
        If assign.DataA(42) <> 0 Then
            eorStr.Append(trc.SeatTrqMin & ",")
        End If

        'Seat Torque Max 
        If assign.DataA(43) <> 0 Then
            eorStr.Append(trc.SeatTrqMax & ",")
        End If


        'Angle Start Torque Min
        If assign.DataA(44) <> 0 Then
            eorStr.Append(trc.AngleStartTrqMin & ",")
        End If

        'Angle Start Torque Max
        If assign.DataA(45) <> 0 Then
            eorStr.Append(trc.AngleStartTrqMax & ",")
        End If

        'ResultBit3
        If assign.DataA(46) <> 0 Then
            a3 = trc.ResultBit3.ToString("X16")
            a3 = Mid(a3, 9, 8)
            dwResult3 = Convert.ToUInt32(a3, 16)
            eorStr.Append(dwResult3 & ",")
        End If


        'チャック番号 
        If assign.DataA(47) <> 0 Then
            eorStr.Append(trc.MchNo & ",")
        End If

        ' Columns 48–57 are written only when inspection torque mode is on and the version check
        ' on the project passes. Otherwise their DataA flags are ignored even when they are set.
        Dim flm As ModelFunctionLimit = ModelFunctionLimit.GetInstance()
        'MA006-003
        If flm.ModeInspectionTorque = True Then
            If MdlFileAndCtrVer.isLiteMoreVer14(_Project, 0, "") Then
                'Snug Torque
                If assign.DataA(48) <> 0 Then
                    eorStr.Append(trc.SnugTrq & ",")
                End If

                'Yield Angle
                If assign.DataA(49) <> 0 Then
                    ' This is the same YieldAngle field as column 20, so a line with both flags
                    ' set carries the value twice.
                    eorStr.Append(trc.YieldAngle & ",")
                End If

                'Last Torque Rel.1 Max
                If assign.DataA(50) <> 0 Then
                    eorStr.Append(trc.LastFastenTR1Max & ",")
                End If

                'Last Torque Rel.1 Min
                If assign.DataA(51) <> 0 Then
                    eorStr.Append(trc.LastFastenTR1Min & ",")
                End If

                'Last Torque Rel.2 Max
                If assign.DataA(52) <> 0 Then
                    eorStr.Append(trc.LastFastenTR2Max & ",")
                End If

                'Last Torque Rel.2 Min
                If assign.DataA(53) <> 0 Then
                    eorStr.Append(trc.LastFastenTR2Min & ",")
                End If

                'Last Torque Delta Max
                If assign.DataA(54) <> 0 Then
                    ' This writes the same LastFastenBTRMax field as column 19.
                    eorStr.Append(trc.LastFastenBTRMax & ",")
                End If

                'Last Torque Delta Min
                If assign.DataA(55) <> 0 Then
                    eorStr.Append(trc.LastFastenBTRMin & ",")
                End If

                'Last Snug Rel
                If assign.DataA(56) <> 0 Then
                    eorStr.Append(trc.LastFastenSnugTR & ",")
                End If

                'Last Yield Rel
                If assign.DataA(57) <> 0 Then
                    eorStr.Append(trc.LastFastenYieldTR & ",")
                End If

            End If
        End If

        ' With no column flag set, the result is still the pointer and cycle flag fields, each
        ' followed by a comma.
        TrcInfoToEOR = eorStr.ToString()

    End Function


    ''' <summary>
    ''' IPアドレスの正当性チェックと有効桁数を変更する
    ''' </summary>
    ''' <param name="IpAdr">IPアドレスの文字列</param>
    ''' <returns>True：正当　。False：チェックエラー</returns>
    ''' <remarks></remarks>
    Public Function IpAddrCheck(ByRef IpAdr As String) As Boolean
        Dim ipaddress() As String = Nothing
        Dim i As Integer                    'ループカウンタ

        ' The result starts as True and each failed check sets it to False. The final value also
        ' decides whether the caller's string is rewritten.
        IpAddrCheck = True

        ' A Nothing argument fails here before Split could be called on it.
        If IsNothing(IpAdr) = True Then     'IPアドレスの指定がないとき
            IpAddrCheck = False
            Exit Function
        End If


        ' An empty string splits into one element, so it fails the count check that follows.
        ipaddress = IpAdr.Split(".")        'ドットで区切られたアドレスをIPセグメント分の配列に変換する

        ' There must be exactly four parts. For example, "1.2.3" fails with three parts and
        ' "1.2.3.4.5" fails with five.
        If ipaddress.GetLength(0) <> 4 Then 'セグメント数が合ってなければエラー
            IpAddrCheck = False
            Exit Function
        End If

        ' Only digits, dots and spaces are accepted. A minus sign, a letter or a tab fails here,
        ' so a negative part never reaches the range check.
        For i = 0 To IpAdr.Length - 1       '文字列が不正かをチェックする
            If IpAdr.Substring(i, 1) = "." Then
            ElseIf IpAdr.Substring(i, 1) = " " Then
            ElseIf IpAdr.Substring(i, 1) >= "0" And IpAdr.Substring(i, 1) <= "9" Then
            Else
                IpAddrCheck = False         '不正な文字列があるときエラー。
                Exit Function
            End If
        Next

        Try
            For i = 0 To 3                                      '数値の変換に失敗するとエラー
                ' A blank part such as the middle of "1..2.3" is rejected here, because Val would
                ' read it as 0 and it would pass the range check.
                If Trim(ipaddress(i)) = "" Then                 '空文字はエラー（数値変換はOKになってしまう）
                    IpAddrCheck = False
                    Exit Try
                End If
                ' Val skips embedded spaces, so "1 0" is read as 10. Any value from 0 to 255
                ' passes, and Exit Try leaves the result False.
                If Val(ipaddress(i)) < 0 Or Val(ipaddress(i)) > 255 Then     '数値が範囲未満または以上はエラー.
                    IpAddrCheck = False
                    Exit Try
                End If
            Next
        Catch ex As Exception                               'それ以外のエラー
            ' Any exception thrown while reading the parts makes the address invalid.
            IpAddrCheck = False
        End Try

        If IpAddrCheck = True Then                          '有効桁数をセット
            IpAdr = Val(ipaddress(0)).ToString & "." & Val(ipaddress(1)).ToString & "." & Val(ipaddress(2)).ToString & "." & Val(ipaddress(3)).ToString
        End If

    End Function

    ''' <summary>
    ''' ３Ｄソート
    ''' </summary>
    ''' <param name="a11">ソート対象配列 1</param>
    ''' <param name="nA11Type">1の型</param>
    ''' <param name="a22">ソート対象配列 2</param>
    ''' <param name="nA22Type">2の型</param>
    ''' <param name="a33">ソート対象配列 3</param>
    ''' <param name="nA33Type">3の型</param>
    ''' <param name="p">配列のポインタ</param>
    ''' <returns>ソート後の行ポインタを返す</returns>
    ''' <remarks></remarks>
    Public Function Sort3D(ByVal a11() As String, ByVal nA11Type As Integer, ByVal a22() As String, ByVal nA22Type As Integer, ByVal a33() As String, ByVal nA33Type As Integer, ByVal p() As Integer, Optional ByVal bWaitDlg As Boolean = False) As Integer()

        Dim a1() As String              'ワーク
        Dim a2() As String              'ワーク
        Dim a3() As String              'ワーク
        ' ret starts with one element, so an empty first key array returns a one-element array
        ' holding 0 instead of an empty array.
        Dim ret(0) As Integer           'ソート後の行ポインタ　格納域
        Dim w1 As String                '一時ワーク
        Dim w2 As Integer               '一時ワーク
        Dim w3 As String                '入れ替え用ワーク
        Dim dt As Date                  '日付ワーク
        Dim x1 As Integer               'テンポラリ変数
        Dim k As Integer                'ループカウンタ
        Dim ii As Integer               'ループカウンタ
        Dim mx As Integer               '変数最大値
        Dim st As Integer               'テンポラリ変数
        Dim en As Integer               'テンポラリ変数
        Dim ex As Integer               'テンポラリ変数
        Dim wf As frmWaitSort           '待ち時間ダイアログ

        w1 = ""

        mx = a11.GetLength(0)
        ' The row count comes only from the first key array. The second and third arrays are
        ' indexed by the same row numbers.
        If mx = 0 Then
            Return ret
        End If

        '待ちダイアログ数表示
        wf = Nothing
        ' The flag is reset at the start, so a cancel left over from an earlier sort does not stop
        ' this one. Any nonzero value seen later makes the method return Nothing.
        gSortBreak = 0
        ' The wait dialog is shown only when the caller asks for it and there are more than 500
        ' rows.
        If bWaitDlg = True And a11.GetLength(0) > 500 Then
            wf = New frmWaitSort
            wf.Show()                   'ダイアログ表示
        End If

        '小数点が入った数字をソートする場合に正しく比較できるよう、配列の数字を順序を保つ固定長の文字列に変換する
        If gLang = "US_" Then

            ' Only this branch converts date keys (type 2). In the other branch a date column is
            ' compared as raw text.
            ReDim ret(mx - 1)

            '値の指定が全くない場合への対策
            ReDim a1(a11.GetLength(0) - 1)
            For k = 0 To a11.GetLength(0) - 1
                ' On cancel, the dialog is disposed if it is still open and Nothing is returned.
                ' Callers must test for Nothing before using the result.
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                ' Every 100 rows the thread yields and pending window messages are processed, so
                ' the dialog can repaint and a cancel can set gSortBreak.
                If k Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
                If nA11Type = 0 Then    '数値扱い
                    Try
                        ' Keys are compared as text, so numbers are turned into fixed-length text
                        ' whose order matches numeric order, decimals and negatives included.
                        a1(k) = NumSortKey(Val(a11(k)))
                    Catch
                        ' If the numeric conversion throws, the original text is used as the key,
                        ' so it is compared against hex keys as plain text.
                        a1(k) = a11(k)
                    End Try
                ElseIf nA11Type = 2 Then    '日付扱い
                    Try
                        ' A date turned into year-first, zero-padded text sorts in time order. For
                        ' example, "2/3/2020" becomes "2020/02/03 00:00:00". Text that CDate
                        ' cannot read stays as it was.
                        dt = CDate(a11(k))
                        a1(k) = dt.ToString("yyyy/MM/dd HH:mm:ss")
                    Catch ex1 As Exception
                        a1(k) = a11(k)
                    End Try
                Else
                    ' Any type code other than 0 or 2 keeps the value as text.
                    a1(k) = a11(k)
                End If
            Next

            '値の指定が全くない場合への対策
            ReDim a2(a22.GetLength(0) - 1)
            For k = 0 To a22.GetLength(0) - 1
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                If k Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
                If nA22Type = 0 Then    '数値扱い
                    Try
                        a2(k) = NumSortKey(Val(a22(k)))
                    Catch
                        a2(k) = a22(k)
                    End Try
                ElseIf nA22Type = 2 Then    '日付扱い
                    Try
                        dt = CDate(a22(k))
                        a2(k) = dt.ToString("yyyy/MM/dd HH:mm:ss")
                    Catch ex2 As Exception
                        a2(k) = a22(k)
                    End Try
                Else
                    a2(k) = a22(k)
                End If
            Next

            '値の指定が全くない場合への対策
            ReDim a3(a33.GetLength(0) - 1)
            For k = 0 To a33.GetLength(0) - 1
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                If k Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
                If nA33Type = 0 Then    '数値扱い
                    Try
                        a3(k) = NumSortKey(Val(a33(k)))
                    Catch
                        a3(k) = a33(k)
                    End Try
                ElseIf nA33Type = 2 Then    '日付扱い
                    Try
                        dt = CDate(a33(k))
                        a3(k) = dt.ToString("yyyy/MM/dd HH:mm:ss")
                    Catch ex3 As Exception
                        a3(k) = a33(k)
                    End Try
                Else
                    a3(k) = a33(k)
                End If
            Next

            '行ポインタの初期化
            For k = 0 To mx - 1
                ' ret begins as the identity order 0..mx-1. Each swap below moves these original
                ' row numbers, so ret ends up listing source rows in sorted order.
                ret(k) = k
            Next

            'ソート優先順位が１列目のみの場合
            If p(0) = 0 Then
                ' A first-key order of 0 returns the unsorted identity order, and the second and
                ' third keys are not used.
                If wf Is Nothing Then
                ElseIf wf.IsDisposed = False Then
                    wf.Dispose()            'ダイアログ非表示
                End If
                Return ret
            End If

        Else

            '値の指定が全くない場合への対策
            ReDim ret(mx - 1)

            ReDim a1(a11.GetLength(0) - 1)

            For k = 0 To a11.GetLength(0) - 1
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                If k Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If

                ' Same numeric key conversion as the US_ branch, but without date handling.
                If nA11Type = 0 Then    '数値扱い
                    Try
                        a1(k) = NumSortKey(Val(a11(k)))
                    Catch
                        a1(k) = a11(k)
                    End Try
                Else
                    a1(k) = a11(k)
                End If
            Next

            ReDim a2(a22.GetLength(0) - 1)
            For k = 0 To a22.GetLength(0) - 1
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                If k Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
                If nA22Type = 0 Then    '数値扱い
                    Try
                        a2(k) = NumSortKey(Val(a22(k)))
                    Catch
                        a2(k) = a22(k)
                    End Try
                Else
                    a2(k) = a22(k)
                End If
            Next

            ReDim a3(a33.GetLength(0) - 1)
            For k = 0 To a33.GetLength(0) - 1
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                If k Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
                If nA33Type = 0 Then    '数値扱い
                    Try
                        a3(k) = NumSortKey(Val(a33(k)))
                    Catch
                        a3(k) = a33(k)
                    End Try
                Else
                    a3(k) = a33(k)
                End If
            Next

            '行ポインタの初期化
            For k = 0 To mx - 1
                ret(k) = k
            Next

            'ソート優先順位が１列目のみの場合
            If p(0) = 0 Then
                If wf Is Nothing Then
                ElseIf wf.IsDisposed = False Then
                    wf.Dispose()            'ダイアログ非表示
                End If
                Return ret
            End If

        End If


        ' x1 marks the first row of the current run of equal first keys.
        x1 = 0
        ex = 0

        ' Exchange sort on the first key: after pass k, position k holds its final value. Every
        ' swap is applied to a2, a3 and ret together so each row's keys and index stay aligned.
        ' This needs a22 and a33 to be empty or at least as long as a11.
        For k = 0 To mx - 2             'バブルソート。上位から自分より小さな要素を上にあげていく
            If gSortBreak <> 0 Then
                If wf Is Nothing Then
                ElseIf wf.IsDisposed = False Then
                    wf.Dispose()            'ダイアログ非表示
                End If
                Return Nothing
            End If
            System.Threading.Thread.Sleep(0)
            System.Windows.Forms.Application.DoEvents()
            For ii = k + 1 To mx - 1
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                If ii Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' A p(0) of 1 sorts in descending order, and any other nonzero value sorts in
                ' ascending order. Both compare the keys as strings.
                If p(0) = 1 Then    '降順
                    If a1(k) < a1(ii) Then
                        w3 = a1(k)
                        a1(k) = a1(ii)
                        a1(ii) = w3
                        ' An empty second or third key array is skipped during swaps, so a sort on
                        ' only one or two keys works.
                        If a2.GetLength(0) > 0 Then
                            w3 = a2(k)
                            a2(k) = a2(ii)
                            a2(ii) = w3
                        End If
                        If a3.GetLength(0) > 0 Then
                            w3 = a3(k)
                            a3(k) = a3(ii)
                            a3(ii) = w3
                        End If
                        w2 = ret(k)
                        ret(k) = ret(ii)
                        ret(ii) = w2
                    End If
                Else                '昇順
                    If a1(k) > a1(ii) Then
                        w3 = a1(k)
                        a1(k) = a1(ii)
                        a1(ii) = w3
                        If a2.GetLength(0) > 0 Then
                            w3 = a2(k)
                            a2(k) = a2(ii)
                            a2(ii) = w3
                        End If
                        If a3.GetLength(0) > 0 Then
                            w3 = a3(k)
                            a3(k) = a3(ii)
                            a3(ii) = w3
                        End If
                        w2 = ret(k)
                        ret(k) = ret(ii)
                        ret(ii) = w2
                    End If
                End If
            Next

            ' After pass k, rows 0..k hold their final first keys. When a1(k) differs from the
            ' previous key, rows x1..k-1 form a complete run and are sorted on the lower keys.
            If k = 0 Then
            ElseIf w1 <> a1(k) Then     'ソート後、前行とのキー比較で違っていたら下位ソート
                ex = k - 1
                SortSub1(a2, a3, p, ret, x1, ex)
                If gSortBreak <> 0 Then
                    If wf Is Nothing Then
                    ElseIf wf.IsDisposed = False Then
                        wf.Dispose()            'ダイアログ非表示
                    End If
                    Return Nothing
                End If
                x1 = k
            End If
            w1 = a1(k)
        Next
        ' After the loop, k is mx-1. For example, sorted keys A,A,B,B,C make runs 0–1 and 2–3
        ' inside the loop; here C differs from B, so run 2–3 is sorted and x1 becomes 4.
        If w1 <> a1(k) Then           '前行とのキー比較で違っていたら下位ソート
            SortSub1(a2, a3, p, ret, x1, k - 1)
            If gSortBreak <> 0 Then
                If wf Is Nothing Then
                ElseIf wf.IsDisposed = False Then
                    wf.Dispose()            'ダイアログ非表示
                End If
                Return Nothing
            End If
            x1 = k
        End If

        ex = k
        ' The last run, x1..mx-1, is sorted here. A run of one row, such as 4..4 in the example
        ' above, returns at once because st >= en.
        SortSub1(a2, a3, p, ret, x1, ex)
        If gSortBreak <> 0 Then
            If wf Is Nothing Then
            ElseIf wf.IsDisposed = False Then
                wf.Dispose()            'ダイアログ非表示
            End If
            Return Nothing
        End If

        If wf Is Nothing Then
        ElseIf wf.IsDisposed = False Then
            wf.Dispose()            'ダイアログ非表示
        End If
        ' On success the dialog is disposed and the row order is returned. The key arrays passed
        ' in are not changed, because the sort works on the local copies.
        Return ret
    End Function

    ''
    ''　３Ｄソートサブルーチン
    ''
    Private Sub SortSub1(ByRef a2() As String, ByRef a3() As String, ByVal p() As Integer, ByRef ret() As Integer, ByVal st As Integer, ByVal en As Integer)
        Dim st1 As Integer          'テンポラリ変数
        Dim en1 As Integer          'テンポラリ変数
        Dim w1 As String            'ワーク
        Dim w2 As Integer           '一時ワーク
        Dim w3 As String            '入れ替え用ワーク
        Dim k As Integer            'ループカウンタ
        Dim ii As Integer           'ループカウンタ

        ' The method returns without sorting when there is no second key array, when the
        ' second-key order is 0, or when the range holds fewer than two rows.
        If a2.GetLength(0) = 0 Then Exit Sub
        If p(1) = 0 Then Exit Sub
        If st >= en Then Exit Sub

        st1 = st
        en1 = en

        w1 = ""

        ' This uses the same exchange sort as Sort3D, limited to rows st..en and applied to a2.
        ' The a3 and ret arrays are swapped along with it.
        For k = st To en - 1                'バブルソート。上位から自分より小さな要素を上にあげていく
            If gSortBreak <> 0 Then Exit Sub
            System.Threading.Thread.Sleep(0)
            System.Windows.Forms.Application.DoEvents()
            For ii = k + 1 To en
                If gSortBreak <> 0 Then Exit Sub
                If ii Mod 100 = 0 Then
                    System.Threading.Thread.Sleep(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' A p(1) of 1 means descending order, and any other nonzero value means ascending.
                If p(1) = 1 Then    '降順
                    If a2(k) < a2(ii) Then
                        w3 = a2(k)
                        a2(k) = a2(ii)
                        a2(ii) = w3
                        If a3.GetLength(0) > 0 Then
                            w3 = a3(k)
                            a3(k) = a3(ii)
                            a3(ii) = w3
                        End If
                        w2 = ret(k)
                        ret(k) = ret(ii)
                        ret(ii) = w2
                    End If
                Else                '昇順
                    If a2(k) > a2(ii) Then
                        w3 = a2(k)
                        a2(k) = a2(ii)
                        a2(ii) = w3
                        If a3.GetLength(0) > 0 Then
                            w3 = a3(k)
                            a3(k) = a3(ii)
                            a3(ii) = w3
                        End If
                        w2 = ret(k)
                        ret(k) = ret(ii)
                        ret(ii) = w2
                    End If
                End If
            Next

            ' Runs of equal second keys inside st..en are passed to SortSub2 with the same bounds
            ' tracking as in Sort3D. st1 marks the start of the current run.
            If k = st Then
            ElseIf w1 <> a2(k) Then     'ソート後、前行とのキー比較で違っていたら下位ソート
                en1 = k - 1
                SortSub2(a3, p, ret, st1, en1)
                If gSortBreak <> 0 Then Exit Sub
                st1 = k
            End If
            w1 = a2(k)
        Next
        ' After the loop, k equals en, so this checks whether the last row starts a new second-key
        ' run.
        If w1 <> a2(k) Then           '前行とのキー比較で違っていたら下位ソート
            SortSub2(a3, p, ret, st1, k - 1)
            If gSortBreak <> 0 Then Exit Sub
            st1 = k
        End If
        en1 = k
        ' The final run, st1..en, is passed to SortSub2. On cancel this routine simply returns,
        ' and Sort3D detects the cancel by reading gSortBreak after the call.
        SortSub2(a3, p, ret, st1, en1)
        If gSortBreak <> 0 Then Exit Sub


    End Sub

    ''
    ''　数値を大小順と文字列順が一致する固定長文字列に変換する
    ''
    Private Function NumSortKey(ByVal d As Double) As String
        ' Adding 0.0 turns -0.0 into +0.0, so both zeros get the same key, &H8000000000000000.
        Dim bits As Long = System.BitConverter.DoubleToInt64Bits(d + 0.0)
        If bits < 0 Then
            ' A negative double has its sign bit set, so bits is negative. Inverting every bit
            ' puts numbers with larger magnitudes lower. For example, -1.0 (&HBFF0000000000000)
            ' becomes &H400FFFFFFFFFFFFF.
            bits = Not bits
        Else
            ' For zero and positive values, flipping the sign bit lifts them above every negative
            ' key. For example, 1.0 (&H3FF0000000000000) becomes &HBFF0000000000000 and 2.0
            ' becomes &HC000000000000000.
            bits = bits Xor Long.MinValue
        End If
        ' The key is 16 uppercase hex digits, so every key has the same length. Since 0–9 sort
        ' before A–F, comparing the strings character by character gives the same order as the
        ' numbers.
        Return bits.ToString("X16")
    End Function

End Module
