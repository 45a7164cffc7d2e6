' Writes three print data files into the system Temp folder for one spindle of a project: the I/O
' signal assignment, the fastening result assignment and the ID (VIN) string assignment. Each
' public function overwrites its file with the system default encoding and writes lines of the
' form "number,text": records 1–3 are the title, project name and spindle address, 15 is the
' column header, and 16 is each body row or blank separator. Cells are built with Hidarizume using
' the widths in the local Field array. Each function closes its writer and returns True. Two
' private helpers check 16-entry blocks of STR_FIELD.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ZenvaLia.Models

Partial Module MdlHNRPrn

    '入出力信号割付表データ出力
    Public Function PrintDataOutIOAssign(ByVal pro As MdlHNRHeader.STR_PROJECT, _
                                            ByVal SIdx As Integer) As Boolean

        ' Column widths are 4 for the number, 20 for the IN/OUT label and 21 for the signal name.
        ' Each body row holds two such triples side by side, the input on the left and the output
        ' on the right, so a full row is 90 characters after the comma.
        Dim Field() As Integer = New Integer(2) {4, 20, 21}
        Dim spc As Integer

        Dim wfn As String ''新たに作成するファイル名
        Dim prnno As Integer ''プリンタナンバー
        Dim str As String
        Dim lMax As Integer

        Dim ReturnValue As Boolean
        Dim isError As Boolean
        Dim i As Integer
        Dim wSignal As Integer
        Dim strt As Integer

        ReturnValue = True

        ' Passing False to StreamWriter truncates any earlier file of the same name instead of
        ' appending to it.
        wfn = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\" & "Print_IOAssign.dat"
        Dim objStreamWriter As New System.IO.StreamWriter(wfn, False, System.Text.Encoding.Default)

        prnno = 1
        str = prnno & ",I/O ASSIGN"
        objStreamWriter.Write(str + vbCrLf)
        prnno = 2
        str = prnno & ",PROJECT NAME : " & pro.Name
        objStreamWriter.Write(str + vbCrLf)
        prnno = 3
        str = prnno & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        objStreamWriter.Write(str + vbCrLf)

        prnno = 15
        '
        '     　項目
        '
        str = prnno & ","
        ' The header triple is written twice to match the input and output halves of every body
        ' row.
        str = str & Hidarizume("NO.", Field(0), 0)
        str = str & Hidarizume("IN/OUT", Field(1), 0)
        str = str & Hidarizume("SIGNAL", Field(2), 0)
        str = str & Hidarizume("NO.", Field(0), 0)
        str = str & Hidarizume("IN/OUT", Field(1), 0)
        str = str & Hidarizume("SIGNAL", Field(2), 0)
        objStreamWriter.Write(str + vbCrLf)

        'PIO IO
        For i = 0 To 15
            ' Rows are numbered from 1 (i = 0 prints "1"). A stored value of 0 means no signal is
            ' assigned and prints "-----". Any other value is passed to GetVirtualSignalName with
            ' 0 for inputs and 1 for outputs.
            prnno = 16
            str = prnno & ","
            str = str & Hidarizume((i + 1).ToString, Field(0), 0)
            str = str & Hidarizume("PIO IN", Field(1), 0)
            wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_CNTIN01(i)
            If wSignal <> 0 Then
                str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(0, wSignal), Field(2), 0)
            Else
                str = str & Hidarizume("-----", Field(2), 0)
            End If
            str = str & Hidarizume((i + 1).ToString, Field(0), 0)
            str = str & Hidarizume("PIO OUT", Field(1), 0)
            wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_CNTOUT01(i)
            If wSignal <> 0 Then
                str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(1, wSignal), Field(2), 0)
            Else
                str = str & Hidarizume("-----", Field(2), 0)
            End If
            objStreamWriter.Write(str + vbCrLf)
        Next i

        'External IO
        prnno = 16
        ' A record 16 holding only the number, with nothing after the comma, is written as a blank
        ' separator before each section.
        str = prnno & ","
        objStreamWriter.Write(str + vbCrLf)
        ' For the Handy2000CordLess controller the external and remote I/O rows are omitted, but
        ' their separator lines are still written.
        If pro.ControllerType <> MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then
            For i = 0 To 3
                prnno = 16
                str = prnno & ","
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("EXT IN", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_EXIN01(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(0, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If

                ' There are four external inputs but only two relay outputs. For i = 2 and 3 the
                ' right half is filled with 4 + 20 + 21 = 45 spaces so every row keeps the same
                ' width.
                If i < 2 Then
                    str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                    str = str & Hidarizume("RELAY OUT", Field(1), 0)
                    wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_RY01(i)
                    If wSignal <> 0 Then
                        str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(1, wSignal), Field(2), 0)
                    Else
                        str = str & Hidarizume("-----", Field(2), 0)
                    End If
                Else
                    str = str & Space(Field(0))
                    str = str & Space(Field(1))
                    str = str & Space(Field(2))
                End If
                objStreamWriter.Write(str + vbCrLf)
            Next i
        End If

        'Remote IO 
        prnno = 16
        str = prnno & ","
        objStreamWriter.Write(str + vbCrLf)
        If pro.ControllerType <> MdlHNRHeader.Enum_ControllerType.Handy2000CordLess Then
            For i = 0 To 15
                prnno = 16
                str = prnno & ","
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("REMOTE I/O IN", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_RMIN01(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(0, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("REMOTE I/O OUT", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_RMOUT01(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(1, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                objStreamWriter.Write(str + vbCrLf)
            Next i
        End If

        ' The TCU sections are written only when Download_TraceArm_TreeView is set. They contain 6
        ' PIO pairs, 24 external pairs and 3 switch/LED pairs.
        If pro.Download_TraceArm_TreeView Then
            'TCU Pio IO
            prnno = 16
            str = prnno & ","
            objStreamWriter.Write(str + vbCrLf)
            For i = 0 To 5
                prnno = 16
                str = prnno & ","
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("TCU I/O IN", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_TCU_IN01(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(0, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("TCU I/O OUT", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_TCU_OUT01(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(1, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                objStreamWriter.Write(str + vbCrLf)
            Next i

            'TCU External IO
            prnno = 16
            str = prnno & ","
            objStreamWriter.Write(str + vbCrLf)

            For i = 0 To 23
                prnno = 16
                str = prnno & ","
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("TCU EXT I/O IN", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_TCU_EXIN01(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(0, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("TCU EXT I/O OUT", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_TCU_EXOUT01(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(1, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                objStreamWriter.Write(str + vbCrLf)
            Next i

            'TCU SW IO
            prnno = 16
            str = prnno & ","
            objStreamWriter.Write(str + vbCrLf)
            For i = 0 To 2
                prnno = 16
                str = prnno & ","
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("TCU SW IN", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_TCU_SW1(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(0, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                str = str & Hidarizume((i + 1).ToString, Field(0), 0)
                str = str & Hidarizume("TCU LED OUT", Field(1), 0)
                wSignal = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_TCU_LED1(i)
                If wSignal <> 0 Then
                    str = str & Hidarizume(MdlHNRCommon.GetVirtualSignalName(1, wSignal), Field(2), 0)
                Else
                    str = str & Hidarizume("-----", Field(2), 0)
                End If
                objStreamWriter.Write(str + vbCrLf)
            Next i
        End If

        ' Closing the writer flushes the buffered lines to the file.
        objStreamWriter.Close()
        ' ReturnValue is set to True at the start and never changed, so the function returns True
        ' whenever it completes.
        PrintDataOutIOAssign = ReturnValue
    End Function

    '締付け結果アサインデータ出力
    Public Function PrintDataOutResultAssign(ByVal pro As MdlHNRHeader.STR_PROJECT, _
                                             ByVal SIdx As Integer) As Boolean

        ' The layout has two columns per row: a 4-wide number and a 30-wide result item name.
        Dim Field() As Integer = New Integer(1) {4, 30}

        Dim wfn As String '新たに作成するファイル名
        Dim prnno As Integer 'プリンタナンバー
        Dim str As String
        Dim i As Integer, j As Integer
        Dim lMax As Integer
        Dim c As Integer
        Dim ReturnValue As Boolean

        Dim strt As Integer, spc As Integer

        Dim wSignal() As Integer
        Dim strA As String
        Dim CntMax As Integer, ChkBit As Boolean

        ReturnValue = True

        '締付け結果項目アサインデータ
        wfn = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\" & "Print_FasteningResultItemAssign.dat"
        Dim objStreamWriter As New System.IO.StreamWriter(wfn, False, System.Text.Encoding.Default)

        prnno = 1
        str = prnno & ",RESULT ASSIGN"
        objStreamWriter.Write(str + vbCrLf)
        prnno = 2
        str = prnno & ",PROJECT NAME : " & pro.Name
        objStreamWriter.Write(str + vbCrLf)
        prnno = 3
        str = prnno & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        objStreamWriter.Write(str + vbCrLf)
        prnno = 15
        '
        '     　項目
        '
        str = prnno & ","
        str = str & Hidarizume("NO.", Field(0), 0)
        str = str & Hidarizume("SIGNAL", Field(1), 0)
        str = str & Hidarizume("NO.", Field(0), 0)
        str = str & Hidarizume("SIGNAL", Field(1), 0)
        objStreamWriter.Write(str + vbCrLf)

        ' One slot per possible assignment is enough, because each index i can match at most one j
        ' in the loops below.
        ReDim wSignal(pro.RESULTASSIGNCNTMAX - 1)

        CntMax = 0

        ' The outer loop walks display positions 1 to RESULTASSIGNCNTMAX, and the inner loop picks
        ' every slot whose IndexA equals that position and whose HistUse flag is set. This packs
        ' the DataA values into wSignal in IndexA order. Slots with duplicate positions are kept
        ' in slot order, and IndexA values outside the range are never picked.
        For j = 0 To pro.RESULTASSIGNCNTMAX - 1
            For i = 0 To pro.RESULTASSIGNCNTMAX - 1
                If pro.Spindle(SIdx).ResultAssign.IndexA(i) = j + 1 Then
                    If pro.RESULTASSIGNINFO.HistUse(i) Then
                        wSignal(CntMax) = pro.Spindle(SIdx).ResultAssign.DataA(i)
                        CntMax = CntMax + 1
                    End If
                End If
            Next i
        Next j

        ChkBit = False
        ' lMax is half the count rounded up, and it becomes the number of printed rows. With
        ' CntMax = 5, lMax = 3 and ChkBit = True, so the rows pair entries (1,4), (2,5) and (3,
        ' blank). With CntMax = 4 the rows are (1,3) and (2,4). With CntMax = 0 no body rows are
        ' written.
        If CntMax Mod 2 = 1 Then
            lMax = (CntMax + 1) / 2
            ChkBit = True
        Else
            lMax = CntMax / 2
        End If

        For i = 0 To lMax - 1
            prnno = 16
            str = prnno & ","
            str = str & Hidarizume((i + 1).ToString, Field(0), 0)

            ' The value in wSignal is a 1-based index into GL_ResultAssign, and 0 prints "-----".
            c = wSignal(i)
            If c <> 0 Then
                str = str & Hidarizume(MdlHNRHeader.GL_ResultAssign(c - 1).Assign, Field(1), 0)
            Else
                str = str & Hidarizume("-----", Field(1), 0)
            End If


            ' The right column is filled on every row except the last row of an odd count. There
            ' it gets blank cells of the same widths.
            If i < lMax - 1 Or (i = lMax - 1 And ChkBit = False) Then
                str = str & Hidarizume((i + 1 + lMax).ToString, Field(0), 0)

                ' The right column continues the numbering after the left column, at position i +
                ' lMax.
                c = wSignal(i + lMax)
                If c <> 0 Then
                    str = str & Hidarizume(MdlHNRHeader.GL_ResultAssign(c - 1).Assign, Field(1), 0)
                Else
                    str = str & Hidarizume("-----", Field(1), 0)
                End If
            Else
                str = str & Hidarizume(" ", Field(0), 0)
                str = str & Hidarizume(" ", Field(1), 0)
            End If
            objStreamWriter.Write(str + vbCrLf)
        Next i

        objStreamWriter.Close()
        PrintDataOutResultAssign = ReturnValue
    End Function

    'ID文字列データ出力 TOOLBOX
    Public Function PrintDataOutIDAssign(ByVal pro As MdlHNRHeader.STR_PROJECT, _
                                         ByVal PIdx As Integer, _
                                         ByVal SIdx As Integer) As Boolean

        ' Column widths are 4 for the number, 26 for the ID string, and 23 each for the channel,
        ' multi-channel and job names.
        Dim Field() As Integer = New Integer(4) {4, 26, 23, 23, 23}

        Dim wfn As String '新たに作成するファイル名
        Dim prnno As Integer 'プリンタナンバー
        Dim str As String
        Dim i As Integer
        Dim lMax As Integer
        Dim ch As Integer
        Dim ChName As String
        Dim ReturnValue As Boolean

        Dim strt As Integer, spc As Integer
        Dim CheckID As Boolean
        Dim strA As String
        ReturnValue = True
        'ID文字列アサインデータ
        wfn = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\" & "Print_VINFunctionAssign.dat"
        Dim objStreamWriter As New System.IO.StreamWriter(wfn, False, System.Text.Encoding.Default)

        prnno = 1
        str = prnno & ",VIN FUNCTION ASSIGN"
        objStreamWriter.Write(str + vbCrLf)
        prnno = 2
        str = prnno & ",PROJECT NAME : " & pro.Name
        objStreamWriter.Write(str + vbCrLf)
        prnno = 3
        str = prnno & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        objStreamWriter.Write(str + vbCrLf)
        prnno = 15
        '
        '     　項目
        '
        str = prnno & ","
        str = str & Hidarizume("NO.", Field(0), 0)
        str = str & Hidarizume("ID STRINGS", Field(1), 0)
        str = str & Hidarizume("CHANNEL", Field(2), 0)
        str = str & Hidarizume("MULTI CHANNEL", Field(3), 0)
        str = str & Hidarizume("JOB", Field(4), 0)
        objStreamWriter.Write(str + vbCrLf)

        lMax = 0
        ' lMax is passed as 0, and its value after the call is used as the number of rows. The row
        ' count is taken from GL_System.Project(PIdx), while the row contents come from pro.
        CheckID = Models.ModelProcess_IDAreaAssign.CheckID500(MdlHNRHeader.GL_System.Project(PIdx), SIdx, lMax)

        For i = 0 To lMax - 1
            prnno = 16
            str = prnno & ","

            str = str & Hidarizume((i + 1).ToString, Field(0), 0)
            ' An ID string that is Nothing is printed as an empty cell.
            str = str & Hidarizume(IIf(IsNothing(pro.Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_ID), "", pro.Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_ID), Field(1), 0)

            ch = pro.Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL
            ' Only channel numbers from 1 to 99 are looked up, using the zero-based index ch - 1.
            ' Any other value gives an empty cell. Names are formatted with HidarizumeIdAssign,
            ' while empty cells use Hidarizume.
            If ch > 0 And ch <= 99 Then
                ChName = MdlHNRCommon.GetChName(PIdx, SIdx, ch - 1, False, False)
                str = str & HidarizumeIdAssign(ChName, Field(2), 0)
            Else
                str = str & Hidarizume("", Field(2), 0)
            End If

            ch = pro.Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL  'MULTI SELECT CHANNEL
            If ch > 0 And ch <= 99 Then
                ChName = MdlHNRCommon.GetMultiChName(PIdx, SIdx, ch - 1, False, False)
                str = str & HidarizumeIdAssign(ChName, Field(3), 0)
            Else
                str = str & Hidarizume("", Field(3), 0)
            End If

            ch = pro.Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_JOB
            ' A job number of 0 or less prints an empty cell. For either setting of
            ' S_PRM_TABLE_SELECT, a job from 1 to 99 prints its name from GetJobChName, and a
            ' larger value prints empty.
            If ch > 0 Then
                '********************************************************************
                '　   【処理】
                '            プログラムモード
                '            UPPER/LOWER相互参照する.
                '********************************************************************
                If pro.Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT Then
                    If ch <= 99 Then
                        ChName = MdlHNRCommon.GetJobChName(PIdx, SIdx, ch - 1, False, False)
                        str = str & HidarizumeIdAssign(ChName, Field(4), 0)
                    Else
                        str = str & Hidarizume("", Field(4), 0)
                    End If
                Else
                    If ch <= 99 Then
                        ChName = MdlHNRCommon.GetJobChName(PIdx, SIdx, ch - 1, False, False)
                        str = str & HidarizumeIdAssign(ChName, Field(4), 0)
                    Else
                        'チャンネルJOB・MULTI JOBカット
                        str = str & Hidarizume("", Field(4), 0)
                    End If
                End If
            Else
                str = str & Hidarizume("", Field(4), 0)
            End If

            objStreamWriter.Write(str + vbCrLf)
        Next i

        objStreamWriter.Close()
        PrintDataOutIDAssign = ReturnValue
    End Function


    ''' <summary>
    ''' Returns True (boxed as Object) when all 16 entries from iStart have iType 0, and stops at
    ''' the first non-zero entry. The caller must ensure that iStart + 15 does not exceed the
    ''' array's upper bound.
    ''' </summary>
    Private Function ChkAllBit(ByVal iStart As Integer, _
                               ByVal tData() As MdlHNRHeader.STR_FIELD) As Object

        Dim i As Integer
        Dim ret As Boolean

        ret = True
        For i = 0 To 15
            If tData(iStart + i).iType <> 0 Then
                ret = False
                Exit For
            End If
        Next
        ChkAllBit = ret
    End Function

    ''' <summary>
    ''' The result is True exactly when some entry at offsets 8 to 15 from iStart is not bSpace, or
    ''' when those offsets run past the end of tData. If all 16 entries are bSpace, ret keeps its
    ''' default of False. For example, with 12 entries and iStart = 0, offsets 0 to 11 are spaces
    ''' and offset 12 is past the end, so the result is True.
    ''' </summary>
    Private Function ChkSpaceLine(ByVal iStart As Integer, _
                               ByRef tData() As MdlHNRHeader.STR_FIELD) As Object

        Dim i As Integer
        Dim ret As Boolean
        Dim j As Integer

        j = 0
        For i = 0 To 15
            If (iStart + i) > UBound(tData) Then
                ret = True
                Exit For
            End If
            If tData(iStart + i).bSpace = False Then
                ret = True
                Exit For
            End If
        Next

        If ret Then
            ' The first non-space entry or the array end was found in the first half (offsets 0 to
            ' 7). The result then depends only on offsets 8 to 15, which are checked again here. A
            ' stop at offset 8 or later already gives True.
            If i <= 7 Then
                ret = False
                For i = 8 To 15
                    If (iStart + i) > UBound(tData) Then
                        ret = True
                        Exit For
                    End If
                    If tData(iStart + i).bSpace = False Then
                        ret = True
                        Exit For
                    End If
                Next
            End If
        End If
        ChkSpaceLine = ret
    End Function

End Module
