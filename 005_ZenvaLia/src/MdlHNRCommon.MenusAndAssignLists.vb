' Turns application state into enabled and visible settings for the main window's menu items and
' toolbar buttons, and converts comma-separated result records using a result-assign array whose
' nonzero entries each claim one data column after the two leading columns. It checks a file's
' first line, compacts arrays of 32-bit words into marker-coded bitmaps, and loads field-bus, VIO,
' field-bus-type and IO-assign tables from rows returned by the constant-data readers. It also
' splits judgement strings into a two-character result and a 32-bit code. The menu routines share
' frmMdiMain, GL_System, GL_StartIni and GL_UserLevel. The record routines share the layout of two
' leading fields followed by assigned columns.
Option Strict Off
Option Explicit On

Imports System.IO
Partial Module MdlHNRCommon

    'Menu Display
    Public Sub menuDisp3()
        ' Menu items and strip buttons are enabled when at least one project tab is open and
        ' disabled otherwise. Unlike menuDisp, Export, trace-arm visibility and the security items
        ' are not touched here.
        If frmMdiMain.TabControlProject.TabPages.Count <> 0 Then
            frmMdiMain.FILEMENU_PRINT.Enabled = True                'Print
            frmMdiMain.FILEMENU_SAVEAS.Enabled = True               'SaveAs
            frmMdiMain.FILEMENU_SAVE.Enabled = True                 'Save
            frmMdiMain.ONLINEMENU_WRITE.Enabled = True              'Write
            frmMdiMain.ONLINEMENU_VERIFY.Enabled = True             'Verify
            frmMdiMain.ONLINEMENU_CLEAR.Enabled = True              'clear
            frmMdiMain.ONLINEMENU_TRACEARM_CLEAR.Enabled = True     'TraceArmClear
            frmMdiMain.ONLINEMENU_CLOSE.Enabled = True              'Close
            'ToolStrip
            frmMdiMain.stripButtonPrint.Enabled = True              'Print
            frmMdiMain.stripButtonSave.Enabled = True               'Save
            frmMdiMain.stripButtonWrite.Enabled = True              'Write
            frmMdiMain.stripButtonClose.Enabled = True              'Close
        Else
            frmMdiMain.FILEMENU_PRINT.Enabled = False               'Print
            frmMdiMain.FILEMENU_SAVEAS.Enabled = False              'SaveAs
            frmMdiMain.FILEMENU_SAVE.Enabled = False                'Save
            frmMdiMain.ONLINEMENU_WRITE.Enabled = False             'Write
            frmMdiMain.ONLINEMENU_VERIFY.Enabled = False            'Verify
            frmMdiMain.ONLINEMENU_CLEAR.Enabled = False             'clear
            frmMdiMain.ONLINEMENU_TRACEARM_CLEAR.Enabled = False    'TraceArmClear
            frmMdiMain.ONLINEMENU_CLOSE.Enabled = False             'Close
            'ToolStrip
            frmMdiMain.stripButtonPrint.Enabled = False             'Print
            frmMdiMain.stripButtonSave.Enabled = False              'Save
            frmMdiMain.stripButtonWrite.Enabled = False             'Write
            frmMdiMain.stripButtonClose.Enabled = False             'Close
        End If
    End Sub
    'Menu Display
    Public Sub menuDisp()
        Dim iProject As Integer
        Dim iSpindle As Integer

        ' The trace-arm clear item is hidden first and shown again only if a project slot in use
        ' has a spindle whose S_PRM_TABLE_SELECT is nonzero. Only the ten project slots 0 to 9 are
        ' scanned.
        If frmMdiMain.TabControlProject.TabPages.Count <> 0 Then
            'TraceArmMenu Disp
            Call menuTraceArmMenuDisp(False)
            For iProject = 0 To 9
                If GL_System.Project(iProject).Use = 1 Then
                    For iSpindle = 0 To GL_System.Project(iProject).SpindleCnt - 1
                        If GL_System.Project(iProject).Spindle(iSpindle).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                            Call menuTraceArmMenuDisp(True)
                            ' This leaves only the spindle loop, so later matching projects call
                            ' menuTraceArmMenuDisp(True) again, which only sets Visible and has no
                            ' further effect.
                            Exit For
                        End If
                    Next
                End If

            Next iProject
            frmMdiMain.FILEMENU_PRINT.Enabled = True                'Print
            frmMdiMain.FILEMENU_SAVEAS.Enabled = True               'SaveAs
            frmMdiMain.FILEMENU_SAVE.Enabled = True                 'Save
            frmMdiMain.FILEMENU_EXPORT.Enabled = True               'Export
            frmMdiMain.ONLINEMENU_WRITE.Enabled = True              'Write
            frmMdiMain.ONLINEMENU_VERIFY.Enabled = True             'Verify
            frmMdiMain.ONLINEMENU_CLEAR.Enabled = True              'clear
            frmMdiMain.ONLINEMENU_TRACEARM_CLEAR.Enabled = True     'TraceArmClear
            frmMdiMain.ONLINEMENU_CLOSE.Enabled = True              'Close
            'ToolStrip
            frmMdiMain.stripButtonPrint.Enabled = True              'Print
            frmMdiMain.stripButtonSave.Enabled = True               'Save
            frmMdiMain.stripButtonWrite.Enabled = True              'Write
            frmMdiMain.stripButtonClose.Enabled = True              'Close
        Else
            frmMdiMain.FILEMENU_PRINT.Enabled = False               'Print
            frmMdiMain.FILEMENU_SAVEAS.Enabled = False              'SaveAs
            frmMdiMain.FILEMENU_SAVE.Enabled = False                'Save
            frmMdiMain.FILEMENU_EXPORT.Enabled = False              'Export
            frmMdiMain.ONLINEMENU_WRITE.Enabled = False             'Write
            frmMdiMain.ONLINEMENU_VERIFY.Enabled = False            'Verify
            frmMdiMain.ONLINEMENU_CLEAR.Enabled = False             'clear
            frmMdiMain.ONLINEMENU_TRACEARM_CLEAR.Enabled = False    'TraceArmClear
            frmMdiMain.ONLINEMENU_CLOSE.Enabled = False             'Close
            'ToolStrip
            frmMdiMain.stripButtonPrint.Enabled = False             'Print
            frmMdiMain.stripButtonSave.Enabled = False              'Save
            frmMdiMain.stripButtonWrite.Enabled = False             'Write
            frmMdiMain.stripButtonClose.Enabled = False             'Close
        End If
        ' Logon is offered only when SECURITY_ON is exactly 1 in the start settings, whether or
        ' not a project is open.
        If GL_StartIni.SECURITY_ON = 1 Then
            frmMdiMain.SECURITYMENU_LOGON.Enabled = True                            'Security LogOn
        Else
            'Security Off
            frmMdiMain.SECURITYMENU_LOGON.Enabled = False                           'Security LogOn
        End If
        ' These checks must stay after the tab block, because for a level other than 3 or 2 they
        ' override it and disable both clear items even with projects open. Level 2 keeps whatever
        ' the tab block set. For example, level 1 with two tabs open leaves Write enabled but
        ' Clear disabled.
        If GL_UserLevel = 3 Then
            frmMdiMain.SECURITYMENU_USER.Enabled = True             'user
        ElseIf GL_UserLevel = 2 Then
            frmMdiMain.SECURITYMENU_USER.Enabled = False            'user
        Else
            frmMdiMain.SECURITYMENU_USER.Enabled = False            'user
            frmMdiMain.ONLINEMENU_CLEAR.Enabled = False             'clear
            frmMdiMain.ONLINEMENU_TRACEARM_CLEAR.Enabled = False    'TraceArmClear
        End If
    End Sub
    'TraceArmMenuDisp
    Public Sub menuTraceArmMenuDisp(ByVal bEnable As Boolean)
        ' Only Visible is set here, and Enabled is set separately by menuDisp. The trace-arm clear
        ' item can therefore be enabled while hidden, or visible while disabled.
        frmMdiMain.ONLINEMENU_TRACEARM_CLEAR.Visible = bEnable
    End Sub

    '=========================================================
    '   ModuleName : Security Check
    '   Parameter : None
    '   Return    : True  : user level 3 or 2
    '   Comment   : SecurityCheck
    '=========================================================
    Public Function UserCheck() As Boolean
        UserCheck = False

        ' Both comparisons are evaluated because Or does not short-circuit, which does not change
        ' the result here. For example, level 1 or 0 returns False.
        If GL_UserLevel = 3 Or GL_UserLevel = 2 Then
            UserCheck = True
        End If

    End Function

    '=========================================================
    '   ModuleName : File Check
    '   Parameter : FNm   : File name
    '             : Type  : Format
    '   Return    : 0  : OK
    '             : -1 : Error
    '=========================================================
    Public Function HNRFileCheck(ByVal FNm As String, ByVal [Type] As String) As Integer
        Dim data As String
        Dim ReturnCode As Integer
        'VARIABLE DECLARATION PART
        Dim s_Stream As System.IO.StreamReader
        ' The first line must equal Type exactly. Any failure to open returns -1, and only error
        ' number 53 or 57 also shows message 60. The file is read with Encoding.Default, the system ANSI
        ' code page.
        ReturnCode = 0

        ' If the constructor throws, s_Stream is never assigned, and ReturnCode = -1 is what keeps
        ' the read block below from touching it.
        Try
            s_Stream = New StreamReader(FNm, System.Text.Encoding.Default)
        Catch ex As Exception
            ' In a VB Catch block the Err object reflects the caught exception, so its number can
            ' be tested here. Other failures, such as a denied path, return -1 silently.
            If Err.Number = 53 Or Err.Number = 57 Then      'No FILE Error
                Call gMsgOut(60, "")                           'NOT File
            End If
            ReturnCode = -1
        End Try
        If ReturnCode = 0 Then
            'Format read
            data = s_Stream.ReadLine
            ' ReadLine returns Nothing on an empty file, and VB string comparison treats Nothing
            ' as an empty string. An empty file therefore reports message 26 unless Type is itself
            ' empty.
            If data <> [Type] Then
                'Format Error
                Call gMsgOut(26, "")
                ReturnCode = -1
            Else
                ' The second line is compared with the version built from the constants as
                ' two-digit parts, so 1, 2 and 3 give "01.02.03". The return value depends only on
                ' the open and the first line.
                data = s_Stream.ReadLine
                If data <> String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) Then
                    'Version Error
                End If
            End If
            ' The reader is closed on both the format-error path and the success path. It is not
            ' closed when the open itself failed.
            s_Stream.Close()
            s_Stream = Nothing
        End If

        HNRFileCheck = ReturnCode

    End Function

    '   ModuleName : Get Assign Count
    '   Parameter : assign   : Result Assign
    '   Return    : Assigned item count
    '=========================================================
    Public Function GetAssignListCnt(ByVal assign As STR_RESULTASSIGN) As Integer
        Dim iAssign As Integer          '
        Dim iCnt As Integer             '
        Dim i As Integer                '

        ' Each nonzero entry stands for one data column of an assigned record, so this count is
        ' the number of fields after the two leading ones. For example, DataA = {5, 0, 6} gives 2.
        iAssign = assign.DataA.Length
        iCnt = 0
        For i = 0 To iAssign - 1
            If 0 <> assign.DataA(i) Then
                iCnt += 1
            End If
        Next
        GetAssignListCnt = iCnt
    End Function

    '   ModuleName : Get Assign Index
    '   Parameter : assign   : Result Assign
    '             : dt       : Item
    '   Return    : Column index (0 : not found)
    '=========================================================
    Public Function GetAssignListToIndex(ByVal assign As STR_RESULTASSIGN, ByVal dt As Integer) As Integer
        Dim assignCnt As Integer        '
        Dim retIndex As Integer         '
        Dim CntAssign As Integer        '
        Dim i As Integer                '

        assignCnt = assign.DataA.Length
        retIndex = 0
        ' Columns 0 and 1 are the two leading fields, so the first assigned item sits at column 2.
        ' Zero entries are skipped without taking a column.
        CntAssign = 2  'A,B, 1,2,3,4...n
        For i = 0 To assignCnt - 1
            If 0 <> assign.DataA(i) Then
                ' With DataA = {5, 0, 6} and dt = 6, the 5 takes column 2 and the 0 is skipped, so
                ' the 6 returns 3. A result of 0 can never be a real column, and dt = 0 never
                ' matches because zero entries are skipped first.
                If dt = assign.DataA(i) Then
                    retIndex = CntAssign
                    Exit For
                End If
                CntAssign += 1
            End If
        Next
        GetAssignListToIndex = retIndex
    End Function

    '   ModuleName : AssignDataMake
    '   Parameter : assign   : Result Assign
    '             : dt       : Result data
    '   Return    : Result data
    '=========================================================
    Public Function AssignDataMakeToAll(ByVal assign As STR_RESULTASSIGN, ByVal dt As String) As String
        Dim data As String = "" 'return data
        Dim src As String       'input data
        Dim s() As String       'Split Buffer
        Dim assignCnt As Integer    '
        Dim i As Integer            '
        Dim ngIndex As Integer      '
        Dim chargeThis As Long
        Dim hantei As String        'judgement  
        Dim chargeThisVal As Long
        Dim backData As String      'Minus Value Change  
        Dim ngFlag As Boolean       '
        Const Cha_On As Long = 64   '
        'ReadNG Index
        ngFlag = False
        ' The input must hold the two leading fields plus one field per nonzero assign entry.
        ' Fewer fields throw IndexOutOfRangeException at s(ngIndex).
        src = dt
        s = src.Split(","c)
        assignCnt = assign.DataA.Length
        ' The two leading fields are copied unchanged, including any quotes.
        data += s(0)
        data += "," & s(1)
        ngIndex = 2
        For i = 0 To assignCnt - 1
            ' For an entry of 5, the eight characters after the first "(" are read as hex, and bit
            ' value 64 sets ngFlag. If no "(" exists, IndexOf gives -1 and reading starts at
            ' character 0. For example, "00000041" And 64 = 64 sets the flag.
            If assign.DataA(i) = 5 Then
                hantei = s(ngIndex).Substring(s(ngIndex).IndexOf("(") + 1, 8)
                chargeThisVal = Convert.ToUInt32(hantei, 16)
                chargeThis = chargeThisVal And Cha_On
                If chargeThis = Cha_On Then
                    ' The flag is never cleared within a record, so it affects only type 6 or 13
                    ' columns that come after the type-5 column in DataA order.
                    ngFlag = True
                End If
            End If
            ' ngIndex starts at 2 and only grows, so a comma is added on every pass, even for zero
            ' entries. The output therefore has one field per assign entry, with empty fields
            ' where the entry is 0, and assignCnt + 2 fields in all.
            If 0 <> ngIndex Then
                data += ","
            End If
            If 0 <> assign.DataA(i) Then
                If assign.DataA(i) = 6 Or assign.DataA(i) = 13 Then
                    ' With the flag set and a positive value, quotes are stripped, a minus is
                    ' prefixed and the value is requoted, so "12.5" becomes "-12.5". Values of
                    ' zero or below, and all values without the flag, pass through with their
                    ' original quotes. Double.Parse uses the current culture and throws on
                    ' non-numeric text.
                    backData = s(ngIndex).Replace("""", "")
                    If ngFlag And (Double.Parse(backData) > 0) Then
                        data += """" & backData.Insert(0, "-") & """"
                    Else
                        data += s(ngIndex)
                    End If
                Else
                    data += s(ngIndex)
                End If
                ' The source index advances only for nonzero entries, which maps the compact input
                ' back onto the positional output.
                ngIndex += 1
            End If
        Next i
        AssignDataMakeToAll = data
    End Function
    '   ModuleName : AssignDataMake
    '   Parameter : assign   : Result Assign
    '             : dt       : Result data
    '   Return    : Result data
    '=========================================================
    Public Function AssignDataMake(ByVal assign As STR_RESULTASSIGN, ByVal dt As String, ByVal Ver As String) As String
        Dim data As String = "" 'return data
        Dim src As String       'input data
        Dim s() As String       'Split Buffer
        Dim assignCnt As Integer    '
        Dim i As Integer            '
        assignCnt = assign.DataA.Length
        'Date & TIME
        src = dt
        s = src.Split(","c)
        data += s(0)
        data += "," & s(1)
        'Assign Judgement
        For i = 2 To s.Length - 1
            If assign.DataA(i - 2) <> 0 Then
                data += "," & s(i)
            End If
        Next
        AssignDataMake = data
    End Function
    '   ModuleName : Result Assign Format
    '   Parameter : dt       : Result data
    '   Return    : Formatted result data
    '=========================================================
    Public Function AssignDataFormatMake(ByRef _Project As STR_PROJECT, ByVal assign As STR_RESULTASSIGN, ByVal dt As String, ByVal sp As STR_SPINDLE) As String
        Dim data_ As System.Text.StringBuilder
        Dim src As String       'input data
        Dim s() As String       'Split Buffer
        Dim sOut() As String    'Data buffer Out
        Dim ngIndex As Integer '
        Dim i As Integer        '
        Dim j As Integer        '
        'ReadNG Index
        data_ = New System.Text.StringBuilder()
        src = dt
        s = src.Split(","c)
        ' The output starts with the two leading fields, their quotes removed before the uniform
        ' requoting at the end.
        ReDim sOut(1)
        sOut(0) = s(0).Replace("""", "")
        sOut(1) = s(1).Replace("""", "")
        ngIndex = 2

        ' The bound comes from the project's RESULTASSIGNCNTMAX rather than DataA.Length, so DataA
        ' must hold at least that many entries. The input is compact, with one field per nonzero
        ' entry.
        For i = 0 To _Project.RESULTASSIGNCNTMAX - 1
            If assign.DataA(i) <> 0 Then
                ReDim Preserve sOut(ngIndex)
                ' Quotes are stripped before assignDataFormat so that the final wrapping does not
                ' double them. False selects the non-history formatting that
                ' AssignDataFormatMakeHistory does not use.
                sOut(ngIndex) = assignDataFormat(assign.DataA(i), s(ngIndex).Replace("""", ""), sp, False)
                ngIndex = ngIndex + 1
                ' When the source fields run out, any later assigned entries are dropped rather
                ' than padded. For example, three assigned entries with only four source fields
                ' yield two leading fields and two formatted ones.
                If ngIndex >= s.GetLength(0) Then
                    Exit For
                End If
            End If
        Next i
        If IsNothing(sOut) = True Then
            Return ""
        End If
        ' Every field, including the two leading ones, is written inside double quotes and joined
        ' with commas, for example "d","t","x".
        For j = 0 To UBound(sOut)
            If 0 <> j Then
                data_.Append(",")
            End If
            data_.Append("""" & sOut(j) & """")
        Next j
        AssignDataFormatMake = data_.ToString
    End Function

    '   ModuleName : Result Assign Format (History)
    '   Parameter : dt       : Result data
    '   Return    : Formatted result data
    '=========================================================
    Public Function AssignDataFormatMakeHistory(ByVal assign As STR_RESULTASSIGN, ByVal dt As String, ByVal sp As STR_SPINDLE) As String
        Dim data_ As String = "" 'return data
        Dim src As String       'input data
        Dim s() As String       'Split Buffer
        Dim assignCnt As Integer    '
        Dim sOut() As String    'Data Buffer
        Dim i As Integer '
        Dim j As Integer '

        'ReadNG Index
        src = dt
        s = src.Split(","c)
        assignCnt = assign.DataA.Length
        ReDim sOut(1)
        sOut(0) = s(0).Replace("""", "")
        sOut(1) = s(1).Replace("""", "")
        Dim ngIndex As Integer = 2
        ' This loop matches AssignDataFormatMake except that the bound is DataA.Length rather than
        ' a project maximum. It also passes True to assignDataFormat and joins with string
        ' concatenation instead of a StringBuilder.
        For i = 0 To assignCnt - 1
            If assign.DataA(i) <> 0 Then
                ReDim Preserve sOut(ngIndex)
                sOut(ngIndex) = assignDataFormat(assign.DataA(i), s(ngIndex).Replace("""", ""), sp, True)
                ngIndex = ngIndex + 1
                If ngIndex >= s.GetLength(0) Then
                    Exit For
                End If
            End If
        Next i
        data_ = ""
        If IsNothing(sOut) = True Then
            Return ""
        End If
        For j = 0 To UBound(sOut)
            If 0 <> j Then
                data_ += ","
            End If
            data_ += """" & sOut(j) & """"
        Next j
        AssignDataFormatMakeHistory = data_
    End Function

    '   ModuleName : Change Source Data
    '                                              DEST[0 - MAX-1]
    '   Parameter : uSrc     : Source
    '             : uDst     : Destination
    '   Return    : Last data index
    '=========================================================
    Public Function ChgBitmap(ByRef uSrc() As UInteger, ByRef uDst() As UInteger, ByVal iByteOrder As Integer) As Integer
        Dim retValue As Integer
        Dim iNGcheck As Boolean = False
        Dim iCnt As Integer
        Dim iDatPtr As Integer
        Dim iPtr As Integer
        Dim Data_ As Integer = 0
        Dim iBlock As Integer
        Dim blockCd As Integer
        Dim blockCnt As Integer
        'Clear
        For iCnt = 0 To UBound(uDst)
            uDst(iCnt) = &H80000000UI
        Next iCnt
        iPtr = 0
        iDatPtr = 0
        iBlock = -1
        Do
            ' A non-empty source word is a block header. Bits 28 to 31 give the block code, and
            ' bits 16 to 22 give a count. Only the header is copied, and the words it covers are
            ' skipped.
            If uSrc(iDatPtr) <> &H80000000UI Then
                blockCd = CInt((uSrc(iDatPtr) >> 28) And &HF&)
                uDst(iPtr) = uSrc(iDatPtr)
                blockCnt = CInt((uSrc(iDatPtr) >> 16) And &H7F&)
                ' After the final += 1, code 1 covers 8 source words, code 2 covers 16 and code 3
                ' covers 32. Code 4 covers 8 words per count, so count 3 at index 8 resumes at
                ' index 32. Code 0 and codes above 4 cover only the header word.
                Select Case blockCd
                    Case 1
                        iDatPtr = iDatPtr + 7
                    Case 4
                        iDatPtr = iDatPtr + 8 * blockCnt - 1
                    Case 2
                        iDatPtr = iDatPtr + 15
                    Case 3
                        iDatPtr = iDatPtr + 31
                    Case 0
                End Select
                iPtr += 1
            Else
                uDst(iPtr) = uSrc(iDatPtr)
                ' At an index that is a multiple of 8 but not of 16, eight empty words in a row
                ' collapse into one &H90000000 marker. Otherwise the single empty word is kept as
                ' it is.
                If 0 <> (iDatPtr Mod 16) And 0 = (iDatPtr Mod 8) Then
                    iNGcheck = False
                    For Data_ = iDatPtr To iDatPtr + 7
                        If &H80000000UI <> uSrc(Data_) Then
                            iNGcheck = True
                            Exit For
                        End If
                        ' The inner scan stops after the word at index 1008, the same limit that
                        ' ends the outer loop.
                        If Data_ >= 1008 Then
                            Exit For
                        End If
                    Next
                    If iNGcheck = False Then
                        uDst(iPtr) = &H90000000UI
                        iDatPtr = iDatPtr + 7
                    End If
                ElseIf 0 = (iDatPtr Mod 16) Then
                    iNGcheck = False
                    For Data_ = 0 To 15
                        If &H80000000UI <> uSrc(iDatPtr + Data_) Then
                            If 7 < Data_ And Data_ < 16 Then
                                uDst(iPtr) = &H90000000UI
                                iDatPtr = iDatPtr + 7
                            End If
                            iNGcheck = True
                            Exit For
                        End If
                        If (iDatPtr + Data_) >= 1008 Then
                            Exit For
                        End If
                    Next
                    If iNGcheck = False Then
                        uDst(iPtr) = &HA0000000UI
                        iDatPtr = iDatPtr + 15
                    End If
                End If
                iPtr += 1
                ' iBlock and blockCnt are reset here but are not read again within the method.
                iBlock = -1
                blockCnt = 0
            End If
            iDatPtr += 1
        Loop While iPtr < UBound(uDst) And iDatPtr < 1008
        'Last Point
        iPtr = -1
        ' All three marker values have bit 31 set, so the scan from the top finds the last header
        ' whose code is 0 to 7. The method returns -1 when there is none.
        For iCnt = UBound(uDst) To 0 Step -1
            If (uDst(iCnt) And &H80000000UI) <> &H80000000UI Then
                iPtr = iCnt
                Exit For
            End If
        Next
        retValue = iPtr
        ChgBitmap = retValue
    End Function

    '   ModuleName : Count Bitmap Data
    '   Parameter : uSrc     : Source
    '             : uDst     : Destination
    '   Return    : Last data index
    '   Comment : GetBitmapCnt
    Public Function GetBitmapCnt(ByRef uSrc() As UInteger, ByRef uDst() As UInteger, ByVal iByteOrder As Integer) As Integer
        Dim retValue As Integer
        Dim iNGcheck As Boolean = False
        Dim iCnt As Integer
        Dim iDatPtr As Integer
        Dim iPtr As Integer
        Dim Data_ As Integer = 0
        Dim iBlock As Integer
        Dim blockCd As Integer
        Dim blockCnt As Integer
        Dim lloop As Integer
        'Clear
        For iCnt = 0 To UBound(uDst)
            uDst(iCnt) = &H80000000UI
        Next iCnt
        iPtr = 0
        iDatPtr = 0
        iBlock = -1
        Do
            If uSrc(iDatPtr) <> &H80000000UI Then
                blockCd = CInt((uSrc(iDatPtr) >> 28) And &HF&)
                uDst(iPtr) = uSrc(iDatPtr)
                blockCnt = CInt((uSrc(iDatPtr) >> 16) And &H7F&)
                ' This mirrors ChgBitmap except for code 4. There the header is written count
                ' times, so a code-4 block takes count destination slots instead of one. For
                ' example, count 3 writes three copies, and the next entry lands three slots
                ' later.
                Select Case blockCd
                    Case 1
                        iDatPtr = iDatPtr + 7
                    Case 4
                        For lloop = 1 To blockCnt - 1
                            iPtr += 1
                            uDst(iPtr) = uSrc(iDatPtr)
                        Next
                        iDatPtr = iDatPtr + 8 * blockCnt - 1
                    Case 2
                        iDatPtr = iDatPtr + 15
                    Case 3
                        iDatPtr = iDatPtr + 31
                    Case 0
                End Select
                iPtr += 1
            Else
                uDst(iPtr) = uSrc(iDatPtr)
                If 0 <> (iDatPtr Mod 16) And 0 = (iDatPtr Mod 8) Then
                    iNGcheck = False
                    For Data_ = iDatPtr To iDatPtr + 7
                        If &H80000000UI <> uSrc(Data_) Then
                            iNGcheck = True
                            Exit For
                        End If
                        If Data_ >= 1008 Then
                            Exit For
                        End If
                    Next
                    If iNGcheck = False Then
                        uDst(iPtr) = &H90000000UI
                        iDatPtr = iDatPtr + 7
                    End If
                ElseIf 0 = (iDatPtr Mod 16) Then
                    iNGcheck = False
                    For Data_ = 0 To 15
                        If &H80000000UI <> uSrc(iDatPtr + Data_) Then
                            If 7 < Data_ And Data_ < 16 Then
                                uDst(iPtr) = &H90000000UI
                                iDatPtr = iDatPtr + 7
                            End If
                            iNGcheck = True
                            Exit For
                        End If
                        If (iDatPtr + Data_) >= 1008 Then
                            Exit For
                        End If
                    Next
                    If iNGcheck = False Then
                        uDst(iPtr) = &HA0000000UI
                        iDatPtr = iDatPtr + 15
                    End If
                End If
                iPtr += 1
                iBlock = -1
                blockCnt = 0
            End If
            iDatPtr += 1
        Loop While iPtr < UBound(uDst) And iDatPtr < 1008

        'Last Point
        iPtr = -1
        ' The last header index is found with the same bit-31 test as in ChgBitmap, and -1 is
        ' returned when no slot holds a header.
        For iCnt = UBound(uDst) To 0 Step -1
            If (uDst(iCnt) And &H80000000UI) <> &H80000000UI Then
                iPtr = iCnt
                Exit For
            End If
        Next
        retValue = iPtr
        GetBitmapCnt = retValue
    End Function

    '=========================================================
    'Field Bus List Read From DB
    '=========================================================
    Public Function ReadFieldBusListDB(ByVal iControl As String, ByRef field() As STR_FIELD) As Integer
        Dim numlist As Integer
        Dim iCnt As Integer
        Dim data As Integer
        Dim iReg As Integer
        Dim iFlag As Integer
        Dim iList As ArrayList
        Dim listP As String()

        ' Each row is a string array. Column 1 is the name, 2 the type, 3 the register, 4 a hex
        ' address and 5 the byte-order flag.
        iList = ConstandDataReadDBPlusOtherData(iControl)
        numlist = iList.Count
        ' With no rows the caller's array is left unchanged and 0 is returned.
        If 0 = iList.Count Then
            Return numlist
        End If

        ' Preserve keeps existing elements, so any field a row does not set, such as iFlag after a
        ' failed parse, keeps its earlier value.
        ReDim Preserve field(iList.Count - 1)
        For iCnt = 0 To iList.Count - 1
            listP = iList.Item(iCnt)                                        'Format(1)
            field(iCnt).iType = 0
            ' Type and register fall back to 0 when the text is not an integer.
            If Integer.TryParse(listP(2), data) = True Then                 'Format(2)
                field(iCnt).iType = data
            End If
            iReg = 0
            If Integer.TryParse(listP(3), data) = True Then                 'Format(3)
                iReg = data
            End If
            field(iCnt).iReg = iReg
            field(iCnt).lAdr = 0
            ' An empty address continues from the previous row, so rows with "10", "" and "" get
            ' 0x10, 0x11 and 0x12. An empty first address gives 0. Non-hex text makes
            ' Convert.ToUInt32 throw.
            If listP(4).Length > 0 Then
                field(iCnt).lAdr = Convert.ToUInt32(listP(4), 16)
            ElseIf iCnt > 0 Then
                field(iCnt).lAdr = field(iCnt - 1).lAdr + 1
            Else
                field(iCnt).lAdr = 0
            End If
            iFlag = 0
            If Integer.TryParse(listP(5), iFlag) = True Then                'ByteOrder
                field(iCnt).iFlag = iFlag
                ' Only flag 1 marks the high byte. Flag 2 and any other integer clear it.
                Select Case iFlag
                    Case 1
                        field(iCnt).bHighByte = True
                    Case 2
                        field(iCnt).bHighByte = False
                    Case Else
                        field(iCnt).bHighByte = False
                End Select
            End If
            field(iCnt).sName = listP(1)
            field(iCnt).bSpace = False
        Next iCnt

        ReadFieldBusListDB = numlist
    End Function

    '=========================================================
    'Vio List Read From DB
    '=========================================================
    Public Sub ReadVIOListDB(ByVal iComponent As String, ByRef iList() As STR_VIO)
        Dim iCnt As Integer
        Dim iDat As ArrayList
        Dim iDat_P As String()

        ' This uses the same row source as ReadFieldBusListDB, but every numeric column goes
        ' through Integer.Parse or Convert.ToUInt32, so a blank or non-numeric value throws
        ' instead of falling back. Addresses are never carried over from the previous row.
        iDat = ConstandDataReadDBPlusOtherData(iComponent)
        If iDat.Count = 0 Then
            Exit Sub
        End If
        ' Without Preserve, the earlier contents are discarded whenever at least one row exists.
        ' With zero rows the array is left as it was.
        ReDim iList(iDat.Count - 1)
        For iCnt = 0 To iDat.Count - 1
            iDat_P = iDat.Item(iCnt)                        'Format(1)
            ' Column 7 holds the item number, column 5 the iNotUsed value and column 6 the
            ' iBCDorCH value.
            iList(iCnt).iNo = Integer.Parse(iDat_P(7))
            iList(iCnt).sName = iDat_P(1)                     'Format(2)
            iList(iCnt).iType = Integer.Parse(iDat_P(2))            'Format(3)
            iList(iCnt).iReg = Integer.Parse(iDat_P(3))             'Format(4)
            iList(iCnt).lAdr = Convert.ToUInt32(iDat_P(4), 16)      'Format(5)
            iList(iCnt).iFlag = 0
            iList(iCnt).bHighByte = False
            iList(iCnt).iNotUsed = Integer.Parse(iDat_P(5))               'Format(6)
            iList(iCnt).iBCDorCH = Integer.Parse(iDat_P(6))               'Format(7)
        Next
    End Sub
    'read assign
    Public Sub ReadIOAssignData(ByVal sec As String, ByRef dt() As Integer)
        Dim i As Integer
        Dim Pos As Integer
        Dim ConstDatas() As String
        Dim Buffer As String

        For i = 0 To dt.Length - 1
            dt(i) = 0
        Next

        ReDim ConstDatas(dt.Length - 1)

        ConstDatas = ConstandDataReadDB(sec)

        ' ConstandDataReadDB must return at least dt.Length entries, or indexing ConstDatas
        ' throws.
        For i = 0 To dt.Length - 1
            Buffer = ConstDatas(i)
            If Buffer <> "" Then
                Pos = Buffer.LastIndexOf("=")

                If Pos >= 0 Then                  'find "="

                    Buffer = Buffer.Substring(0, Pos)

                    ' Val returns 0 for non-numeric text, so such a line writes dt(0). For
                    ' repeated keys the later line wins, and a key at or above dt.Length throws.
                    dt(Val(Buffer)) = i
                End If

            End If
        Next
    End Sub
    Public Sub ReadFieldbusTypeDB(ByVal iControl As String, ByRef iList() As STR_FIELDBUS_TYPE)
        Dim iCnt As Integer
        Dim iDat As ArrayList
        Dim iDat_P As String()

        ' Column 0 is the number, column 1 the type name and column 2 a hex value. Parse failures
        ' throw, and zero rows leave iList unchanged.
        iDat = ConstandDataReadDBPlusOtherData(iControl)
        If iDat.Count = 0 Then
            Exit Sub
        End If
        ReDim iList(iDat.Count - 1)
        For iCnt = 0 To iList.Length - 1
            iDat_P = iDat.Item(iCnt)                        'Format(1)
            iList(iCnt).iNo = Integer.Parse(iDat_P(0))
            iList(iCnt).sTypeName = iDat_P(1)                     'Format(2)
            iList(iCnt).iTypeValue = Convert.ToUInt32(iDat_P(2), 16)      'Format(3)
        Next iCnt
    End Sub
    '   ModuleName : Judgement Code (lower)
    '   Parameter : data     : Result data
    '   Return    : res      : Judgement
    '             : code     : Code
    '=========================================================
    Public Sub GetHantei(ByVal data As String, ByRef res As String, ByRef code As UInteger)
        Dim hantei As String
        Dim check As String
        Dim c As UInt64
        Dim d As UInt32
        Dim e As UInt32
        Dim c1 As UInt64
        Dim d1 As UInt64
        Dim d2 As UInt64

        ' The short form "XX(hhhhhhhhhhhhhhhh)" is exactly 20 characters long: a two-character
        ' result, "(", 16 hex digits and ")". Anything shorter returns an empty result and code 0.
        check = data.Replace("""", "")
        If check.Length < 20 Then
            res = ""
            code = 0
            Exit Sub
        End If
        'Judgement
        res = Mid(check, 1, 2)
        ' The longer form holds eight groups of 8 binary digits at positions 4, 13, 22 and onward,
        ' a stride of 9. They are joined into 64 bits and rewritten as the short hex form, so the
        ' code below reads both forms the same way.
        If check.Length > 20 Then
            'character
            Dim data16 As String
            data16 = Mid(check, 4, 8) & Mid(check, 13, 8) & Mid(check, 22, 8) & Mid(check, 31, 8) & _
                        Mid(check, 40, 8) & Mid(check, 49, 8) & Mid(check, 58, 8) & Mid(check, 67, 8)
            c1 = Convert.ToUInt64(data16, 2)
            check = res & "(" & c1.ToString("X16") & ")"
        End If
        'Code
        hantei = Mid(check, 4, 16)
        d2 = &H100000000
        'In value
        If data = "18446744073709551615" Then
            d = &HFFFFFFFFUI
            e = &HFFFFFFFFUI
        Else
            ' The value is split at 2^32, with e as the upper 32 bits and d as the lower 32 bits.
            ' For example, "OK(0000000500000003)" gives e = 5 and d = 3, and CheckNG2 on the upper
            ' half can replace the result with "NG".
            c = Convert.ToUInt64(hantei, 16)
            e = c \ d2
            d1 = e
            d = c - (d1 * d2)
            If CheckNG2(e) = True Then
                'Error
                res = "NG"
            End If
        End If
        ' The lower half is returned, so the example above yields 3.
        code = d

    End Sub
    '   ModuleName : Judgement Code (upper)
    '   Parameter : data     : Result data
    '   Return    : res      : Judgement
    '             : code     : Code
    '=========================================================
    Public Sub GetHantei2(ByVal data As String, ByRef res As String, ByRef code As UInteger)
        Dim hantei As String
        Dim check As String
        Dim c As UInt64
        Dim d As UInt32
        Dim e As UInt32
        Dim c1 As UInt64
        Dim d1 As UInt64
        Dim d2 As UInt64

        check = data.Replace("""", "")
        If check.Length < 20 Then
            res = ""
            code = 0
            Exit Sub
        End If
        'Judgement
        res = Mid(check, 1, 2)
        ' Parsing here is identical to GetHantei, including the binary form and the NG check on
        ' the upper half.
        If check.Length > 20 Then
            'character
            Dim data16 As String
            data16 = Mid(check, 4, 8) & Mid(check, 13, 8) & Mid(check, 22, 8) & Mid(check, 31, 8) & _
                        Mid(check, 40, 8) & Mid(check, 49, 8) & Mid(check, 58, 8) & Mid(check, 67, 8)
            c1 = Convert.ToUInt64(data16, 2)
            check = res & "(" & c1.ToString("X16") & ")"
        End If
        'Code
        hantei = Mid(check, 4, 16)
        d2 = &H100000000
        'In value
        If data = "18446744073709551615" Then
            d = &HFFFFFFFFUI
            e = &HFFFFFFFFUI
        Else
            c = Convert.ToUInt64(hantei, 16)
            e = c \ d2
            d1 = e
            d = c - (d1 * d2)
            If CheckNG2(e) = True Then
                'Error
                res = "NG"
            End If
        End If
        ' The upper half is returned instead of the lower, so "OK(0000000500000003)" yields 5
        ' here, compared with 3 from GetHantei.
        code = e
    End Sub
    '   ModuleName : Judgement Code (32bit)
    '   Parameter : data     : Result data
    '   Return    : res      : Judgement
    '             : code     : Code
    '=========================================================
    Public Sub GetHantei3(ByVal data As String, ByRef res As String, ByRef code As UInteger)
        Dim hantei As String
        Dim check As String
        Dim d As UInt32

        check = data.Replace("""", "")
        ' The 32-bit form "XX(hhhhhhhh)" is 12 characters long. Only the eight characters from
        ' position 4 are read as hex, with no binary-form conversion and no NG check, so
        ' "OK(0000000A)" gives code 10. Longer strings are still read from those same eight
        ' characters.
        If check.Length < 12 Then
            res = ""
            code = 0
            Exit Sub
        End If
        'Judgement
        res = Mid(check, 1, 2)
        'Code
        hantei = Mid(check, 4, 8)
        d = Convert.ToUInt32(hantei, 16)
        code = d
    End Sub
End Module
