''' <summary>
''' Result judgement helpers of the monitor and history screens: the flag of each result item
''' (the screens colour their cells by it), the judgement columns of the result files and the
''' print mark. Beside GetHantei/GetHantei2/GetHantei3 in MdlHNRCommon.
''' </summary>
Partial Module MdlHNRCommon

    ''' <summary>Result items that hold a judgement: 4 (code 1), 38 (code 2), 46 (code 3).</summary>
    Private Const JUDGE_ITEM1 As Integer = RA_RES
    Private Const JUDGE_ITEM2 As Integer = RA_JUDGE2
    Private Const JUDGE_ITEM3 As Integer = RA_JUDGE3
    ''' <summary>Title of the judgement columns that AddHanteiHeader appends.</summary>
    Private Const HANTEI_TITLE As String = "JUDGE"
    ''' <summary>
    ''' Items judged against limits, and their bits in the lower word of the judgement code
    ''' (ResultBit, the bits of NG_TABLE): above the upper limit / below the lower limit.
    ''' Final torque, peak torque, final angle, fastening time, torque rate 1 and 2, breakaway
    ''' torque.
    ''' </summary>
    Private ReadOnly JUDGE_LIMIT_ITEM() As Integer = {RA_FTRQ, RA_PKTRQ, RA_FANG, 16, 23, 24, 25}
    Private ReadOnly JUDGE_HIGH_BIT() As UInteger = {&H2UI, &H8UI, &H20UI, &H80UI, &H800UI, &H2000UI, &H8000UI}
    Private ReadOnly JUDGE_LOW_BIT() As UInteger = {&H1UI, &H4UI, &H10UI, &H40UI, &H400UI, &H1000UI, &H4000UI}

    ''' <summary>
    ''' Flag of one result item: "" no value, " " no judgement, "O" passed, "N" judgement NG,
    ''' "H" above / "L" below its limit (JUDGE_LIMIT_ITEM), "E" a system error number.
    ''' </summary>
    Private Function HanteiFlag(ByVal item As Integer, ByVal value As String, ByVal judge1 As String,
                                ByVal judge2 As String, ByVal judge3 As String) As String
        Dim res As String = ""
        Dim code As UInteger
        Dim v As String

        If value Is Nothing Then Return ""
        v = value.Replace("""", "").Trim
        If v = "" Then Return ""
        Try
            Select Case item
                Case JUDGE_ITEM1
                    GetHantei(v, res, code)
                    If res = "" Then Return " "
                    Return If(res = "OK", "O", "N")
                Case JUDGE_ITEM2
                    GetHantei2(v, res, code)
                    If res = "" Then Return " "
                    Return If(res = "NG", "N", "O")
                Case JUDGE_ITEM3
                    GetHantei3(v, res, code)
                    If res = "" Then Return " "
                    Return If(code <> 0, "N", "O")
                Case RA_SYS_ERR_No
                    Return If(Val(v) <> 0, "E", " ")
            End Select
        Catch ex As Exception
            ' not a judgement text: no colour
            Return " "
        End Try

        Dim k As Integer = Array.IndexOf(JUDGE_LIMIT_ITEM, item)
        If k < 0 OrElse judge1 Is Nothing OrElse judge1.Replace("""", "").Trim.Length < 20 Then Return " "
        Try
            GetHantei(judge1.Replace("""", "").Trim, res, code)
        Catch ex As Exception
            Return " "
        End Try
        If (code And JUDGE_HIGH_BIT(k)) <> 0 Then Return "H"
        If (code And JUDGE_LOW_BIT(k)) <> 0 Then Return "L"
        Return "O"
    End Function

    ''' <summary>
    ''' Field of a line (Pointer, Flag, then one field each assigned item) that holds item no,
    ''' Nothing when the item is not assigned.
    ''' </summary>
    Private Function HanteiField(ByVal assign As STR_RESULTASSIGN, ByVal fields() As String, ByVal no As Integer) As String
        If no > assign.DataA.Length - 1 OrElse assign.DataA(no) = 0 Then Return Nothing
        Dim idx As Integer = GetAssignListToIndex(assign, assign.DataA(no))
        If idx < 2 OrElse idx > fields.Length - 1 Then Return Nothing
        Return fields(idx)
    End Function

    ''' <summary>
    ''' Judgement flags of a result line (Pointer, Flag, then one field each assigned item, as
    ''' AssignDataMake gives it), comma separated, one each item: flag 0 is field 2.
    ''' See HanteiFlag for the flags; the screens colour the item cells by them.
    ''' </summary>
    ''' <param name="pro">project of the result</param>
    ''' <param name="assign">items of the line</param>
    ''' <param name="line">result line</param>
    ''' <param name="selectResultAssign">result layout</param>
    ''' <param name="nMode">0: judge by the line's own judgement codes (what every screen passes)</param>
    ''' <param name="nOption">0 (reserved)</param>
    Public Function AssignDataJudgeMake(ByVal pro As STR_PROJECT, ByVal assign As STR_RESULTASSIGN, ByVal line As String,
                                        ByVal selectResultAssign As enSelectResultAssign, ByVal nMode As Integer,
                                        ByVal nOption As Integer) As String
        If line Is Nothing OrElse line = "" Then Return ""
        Dim fields() As String = line.Split(","c)
        If fields.Length < 3 Then Return ""
        Dim j1 As String = HanteiField(assign, fields, JUDGE_ITEM1)
        Dim j2 As String = HanteiField(assign, fields, JUDGE_ITEM2)
        Dim j3 As String = HanteiField(assign, fields, JUDGE_ITEM3)
        Dim flags(fields.Length - 3) As String
        For j As Integer = 2 To fields.Length - 1
            flags(j - 2) = HanteiFlag(GetResultSignalNo(assign, j - 2), fields(j), j1, j2, j3)
        Next j
        Return String.Join(",", flags)
    End Function

    ''' <summary>
    ''' Items of a layout that get a judgement column in the result files: the judgement (4) and
    ''' every assigned item judged against limits.
    ''' </summary>
    Private Function HanteiColumns(ByVal assign As STR_RESULTASSIGN) As List(Of Integer)
        Dim cols As New List(Of Integer)
        For i As Integer = 0 To assign.DataA.Length - 1
            If assign.DataA(i) = 0 Then Continue For
            If i = JUDGE_ITEM1 OrElse Array.IndexOf(JUDGE_LIMIT_ITEM, i) >= 0 Then cols.Add(i)
        Next i
        Return cols
    End Function

    ''' <summary>
    ''' Adds the titles of the judgement columns ("JUDGE" and "name JUDGE" each limited item) to
    ''' the title line of a result file; an empty title line stays empty.
    ''' </summary>
    Public Function AddHanteiHeader(ByVal pro As STR_PROJECT, ByVal header As String, ByVal assign As STR_RESULTASSIGN,
                                    ByVal selectResultAssign As enSelectResultAssign) As String
        If header Is Nothing OrElse header = "" Then Return header
        Dim sb As New System.Text.StringBuilder(header)
        For Each i As Integer In HanteiColumns(assign)
            If i = JUDGE_ITEM1 Then
                sb.Append("," & HANTEI_TITLE)
            Else
                sb.Append("," & GL_ResultAssign(i).Assign & " " & HANTEI_TITLE)
            End If
        Next i
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Adds the judgement columns to a result line of a file (Pointer, Flag, one field each
    ''' slot, as AssignDataMakeToAll gives it): OK/NG of the result, OK/HIGH/LOW of each limited
    ''' item, empty where the item has no value.
    ''' </summary>
    Public Function AddHanteiPart(ByVal pro As STR_PROJECT, ByVal assign As STR_RESULTASSIGN, ByVal line As String,
                                  ByVal selectResultAssign As enSelectResultAssign) As String
        If line Is Nothing OrElse line = "" Then Return line
        Dim fields() As String = line.Split(","c)
        Dim slot As Func(Of Integer, String) = Function(n) If(n + 2 <= fields.Length - 1, fields(n + 2), Nothing)
        Dim sb As New System.Text.StringBuilder(line)
        For Each i As Integer In HanteiColumns(assign)
            Select Case HanteiFlag(i, slot(i), slot(JUDGE_ITEM1), slot(JUDGE_ITEM2), slot(JUDGE_ITEM3))
                Case "O" : sb.Append(",OK")
                Case "N" : sb.Append(",NG")
                Case "H" : sb.Append(",HIGH")
                Case "L" : sb.Append(",LOW")
                Case Else : sb.Append(",")
            End Select
        Next i
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Removes the judgement columns from a line read back from a result file, keeping Pointer,
    ''' Flag and one field each slot of the layout; lines without them (files of every version
    ''' before the columns came) come back as they are.
    ''' </summary>
    Public Function DeleteHanteiPart(ByVal pro As STR_PROJECT, ByVal line As String, ByVal Ver As String,
                                     ByVal selectResultAssign As enSelectResultAssign) As String
        If line Is Nothing Then Return line
        Dim keep As Integer = 2 + pro.getAssignList(selectResultAssign).Length
        Dim fields() As String = line.Split(","c)
        If fields.Length <= keep Then Return line
        ReDim Preserve fields(keep - 1)
        Return String.Join(",", fields)
    End Function

    ''' <summary>
    ''' Mark printed in front of a result value: "*" when the item failed (judgement NG, above or
    ''' below its limit, a system error), nothing otherwise.
    ''' </summary>
    ''' <param name="judge1">judgement field (item 4) of the result</param>
    ''' <param name="item">result item of the value</param>
    ''' <param name="judge2">judgement field of item 38</param>
    ''' <param name="judge3">judgement field of item 46</param>
    ''' <param name="value">the value (0 for text)</param>
    Public Function ReqHanteiPrt(ByVal judge1 As String, ByVal item As Integer, ByVal judge2 As String,
                                 ByVal judge3 As String, ByVal value As Double) As String
        Dim v As String
        Select Case item
            Case JUDGE_ITEM1 : v = judge1
            Case JUDGE_ITEM2 : v = judge2
            Case JUDGE_ITEM3 : v = judge3
            Case Else : v = value.ToString
        End Select
        Select Case HanteiFlag(item, v, judge1, judge2, judge3)
            Case "N", "H", "L", "E"
                Return "*"
        End Select
        Return ""
    End Function

End Module
