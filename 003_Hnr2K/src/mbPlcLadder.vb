' Drives the PLC sequence of a Modbus-connected controller: a coil starts and stops the sequence,
' and status and timer registers are read into public arrays. Timer set values, comment text,
' ladder image text and ladder command words move between the controller's extended memory file
' areas and in-memory lists. Reads fetch a block through pMbHnr into the shared pData cache, check
' the returned count against the requested count, and copy out of pData. Writes do the reverse:
' they fill pData first and then send one multi-register write, sometimes followed by a coil that
' tells the device to store the area. Text is packed two Shift_JIS bytes per register, high byte
' first. A return of 1 means success.
Option Strict Off

Imports Modbus
Public Class mbPlcLadder
	Inherits mbStsCheck

    Public Const PLC_SEQUENCE_STATUS_NOP As Integer = &H0
    Public Const PLC_SEQUENCE_STATUS_RUN As Integer = &H1
    Public Const PLC_SEQUENCE_STATUS_STOP As Integer = &H2
    Public Const PLC_SEQUENCE_STATUS_ERR As Integer = &H3

    Public Const PLC_REGTYPE_TIMER As Integer = 1
    Public Const PLC_REGTYPE_OPECODE As Integer = 2
    Public Const PLC_REGTYPE_ADDRESS As Integer = 3

    ''' <summary>
    ''' Index 0..15 is one timer each, since an array declared (15) has 16 elements.
    ''' ReadPlcTimerSts, ReadPlcTimerVal and ReadPlcTimerSetVal fill these arrays, and
    ''' WritePlcTimerSetVal sends PlcTimerSetVal back.
    ''' </summary>
    Public PlcTimerSts(15) As Integer
    Public PlcTimerVal(15) As Long
    Public PlcTimerSetVal(15) As Long

    ''' <summary>
    ''' ReadComment appends to this list without clearing it, so entries from an earlier read stay
    ''' ahead of the new ones. WriteComment writes the list in its current order.
    ''' </summary>
    Public CommentArr As ArrayList
    Const PLC_COMMENT_READ_UNIT As Integer = 20

    ''' <summary>
    ''' ReadLadderImage appends here and WriteLadderImage writes it back. Lines are stored trimmed
    ''' of spaces, and a "$" entry marks the end of the image.
    ''' </summary>
    Public LadderImageArr As ArrayList
    Const PLC_LDRIMAGE_READ_UNIT As Integer = 20

    ''' <summary>
    ''' Holds the station id of the last successful timer read or set-value read.
    ''' </summary>
    Private pID As Integer = -1
    Public LogMessage As String = ""

    ''' <summary>
    ''' Holds a command type, an address and an untyped value. The parameterless constructor zeroes
    ''' type and address and leaves Value as Nothing.
    ''' </summary>
    Public Class PlcCommandEntity
        Private mCommandType As Integer
        Public Property CommandType() As Integer
            Get
                Return mCommandType
            End Get
            Set(ByVal Value As Integer)
                mCommandType = Value
            End Set
        End Property
        Private mAddress As Long
        Public Property Address() As Long
            Get
                Return mAddress
            End Get
            Set(ByVal Value As Long)
                mAddress = Value
            End Set
        End Property
        Private mValue As Object
        Public Property Value() As Object
            Get
                Return mValue
            End Get
            Set(ByVal Value As Object)
                mValue = Value
            End Set
        End Property
        Public Sub New()
            mCommandType = 0
            mAddress = 0
            mValue = Nothing
        End Sub
        Public Sub New(ByVal CommandType As Integer, ByVal Address As Long, ByVal val As Object)
            mCommandType = CommandType
            mAddress = Address
            mValue = val
        End Sub
    End Class

    ''' <summary>
    ''' Passes the handler and station id to the base class, zeroes the timer status and value
    ''' arrays, and creates both text lists empty.
    ''' </summary>
    Public Sub New(ByVal mbHnr As Hnr2K.mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)

        Dim i As Integer
        For i = 0 To 15
            PlcTimerVal(i) = 0
            PlcTimerSts(i) = 0
        Next
        CommentArr = New ArrayList
        LadderImageArr = New ArrayList
    End Sub

    '=======================================================
    'PLCɸ屳
    '=======================================================
    Public Function StopPlcSequence(ByVal id As Integer) As Integer
        ' Stopping sets COIL_SQ_STOP and starting clears the same coil, so the coil being on means
        ' the sequence is held stopped.
        StopPlcSequence = WriteCoilFlagOn(id, COIL_SQ_STOP)
    End Function
    Public Function StartPlcSequence(ByVal id As Integer) As Integer
        StartPlcSequence = WriteCoilFlagOff(id, COIL_SQ_STOP)
    End Function
    Public Function PlcSequenceStatus(ByVal id As Integer) As Integer
        Dim ret As Integer = -1
        ' Reads one input register. The returned count must be exactly 1; otherwise the method
        ' returns -1, which the status values it reads from pData never reach.
        Dim rc As Integer = pMbHnr.ReadInputRegMulti(id, INPUT_SEQUENCE_STATUS, 1)
        If rc <> 1 Then
            LogMessage = "Fails to PLC Sequence Status read. id = " & id.ToString
        Else
            ret = pData.IReg(INPUT_SEQUENCE_STATUS).Value
        End If
        PlcSequenceStatus = ret
    End Function

    Public Function LoadPlcLadderArea(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        ' Sets the read-management coil and then waits for the device to clear it again. The
        ' method returns 1 only when both the set and the wait report 1.
        If WriteCoilFlagOn(id, COIL_READ_MANAGEMENT_AREA) = 1 Then
            If WaitCoilFlagOff(id, COIL_READ_MANAGEMENT_AREA) = 1 Then
                ret = 1
            End If
        End If
        LoadPlcLadderArea = ret
    End Function

    '=======================================================
    'PLC¿вݒl
    '=======================================================
    Public Function ReadPlcTimerSts(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Dim rwUnit As Integer = 16
        ' Reads 16 consecutive status registers from STATUS_PLC_TIM_0, one per timer, into pData
        ' before copying them to PlcTimerSts.
        Dim rc As Integer = pMbHnr.ReadInputRegMulti(id, STATUS_PLC_TIM_0, rwUnit)
        If rc <> rwUnit Then
            LogMessage = "Fails to PLC timer status read. id = " & id.ToString
        Else
            Dim i As Integer
            For i = 0 To 15
                PlcTimerSts(i) = pData.IReg(STATUS_PLC_TIM_0 + i).Value
            Next
            pID = id
            ret = 1
        End If
        ReadPlcTimerSts = ret
    End Function
    Public Function ReadPlcTimerVal(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Dim rwUnit As Integer = 10
        Dim rc As Integer = pMbHnr.ReadInputRegMulti(id, INPUT_PLC_TIM_0_VAL, rwUnit)
        If rc <> rwUnit Then
            LogMessage = "Fails to PLC timer value read. id = " & id.ToString
        Else
            Dim i As Integer
            For i = 0 To 9
                PlcTimerVal(i) = pData.IReg(INPUT_PLC_TIM_0_VAL + i).Value
            Next
            rwUnit = 6
            ' Timers 10..15 come from their own base address INPUT_PLC_TIM_10_VAL in a second
            ' 6-register read and land in PlcTimerVal(10) to PlcTimerVal(15).
            rc = pMbHnr.ReadInputRegMulti(id, INPUT_PLC_TIM_10_VAL, rwUnit)
            For i = 0 To 5
                PlcTimerVal(i + 10) = pData.IReg(INPUT_PLC_TIM_10_VAL + i).Value
            Next
            pID = id
            ret = 1
        End If
        ReadPlcTimerVal = ret
    End Function
    Public Function ReadPlcTimerSetVal(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Dim rwUnit As Integer = 16
        ' The 16 timer set values are the first 16 registers (offsets 0..15) of the ladder area in
        ' the extended memory file.
        Dim rc As Integer = pMbHnr.ReadExtMemFileMulti(id, EMF_PLC_LADDER_AREA, 0, rwUnit)
        If rc <> rwUnit Then
            LogMessage = "Fails to PLC timer value read. id = " + id.ToString
        Else
            Dim i As Integer
            For i = 0 To 15
                PlcTimerSetVal(i) = pData.ExMF(EMF_PLC_LADDER_AREA, 0 + i).Value
            Next
            pID = id
            ret = 1
        End If
        ReadPlcTimerSetVal = ret
    End Function
    Public Function WritePlcTimerSetVal(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Dim rwUnit As Integer
        Dim i As Integer
        ' Copies the array into pData first, because WriteExtMemFileMulti takes only an address
        ' and count and sends what the cache holds.
        For i = 0 To 15
            pData.ExMF(EMF_PLC_LADDER_AREA, 0 + i).Value = PlcTimerSetVal(i)
        Next
        rwUnit = 16
        If pMbHnr.WriteExtMemFileMulti(id, EMF_PLC_LADDER_AREA, 0, rwUnit) Then
            ret = 1
        Else
            LogMessage = "Fails to PLC timer value write. id = " + id.ToString
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF_PLC_LADDER_AREA")
        End If
        WritePlcTimerSetVal = ret
    End Function


    '=======================================================
    '˲ėړ
    '=======================================================
    Public Function ReadComment(ByVal id As Integer) As Integer
        ReadComment = 0

        Dim ss As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

        ' Each request reads PLC_COMMENT_READ_UNIT comments of EMF_PLC_LADDER_COMMENT_NUM
        ' registers each. The inner loop then decodes the comments one at a time at offset i +
        ' NUM*k.
        For i As Integer = EMF_PLC_LADDER_COMMENT To ((EMF_PLC_LADDER_COMMENT + EMF_PLC_LADDER_COMMENT_MAX * EMF_PLC_LADDER_COMMENT_NUM) - 1) Step PLC_COMMENT_READ_UNIT * 32
            Dim rwUnit As Integer = EMF_PLC_LADDER_COMMENT_NUM * PLC_COMMENT_READ_UNIT
            Dim rc As Integer = pMbHnr.ReadExtMemFileMulti(id, EMF_PLC_LADDER_AREA, i, rwUnit)
            If rc <> rwUnit Then
                LogMessage = "Fails to PLC comment read. id = " + id.ToString
                Exit Function
            End If

            For k As Integer = 0 To (PLC_COMMENT_READ_UNIT - 1)
                ' Decoding scans at most 20 registers, which is 40 bytes, so indexes l*2 and l*2+1
                ' stay within this 65-byte buffer.
                Dim rbuf(64) As Byte
                Dim s As Integer = 0
                Dim idx As Integer

                For l As Integer = 0 To 19
                    idx = i + EMF_PLC_LADDER_COMMENT_NUM * k
                    ' A 0xFF or 0x00 byte ends the text. Example: registers 0x4142, 0x4300 give
                    ' bytes 41 42 43 and then stop at the low 00, so s = 3 and the text is "ABC".
                    If ((pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).HiByte = &HFF) Or (pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).HiByte = 0)) Then
                        Exit For
                    Else
                        rbuf(l * 2) = pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).HiByte
                        s += 1
                    End If
                    If ((pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).LoByte = &HFF) Or (pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).LoByte = 0)) Then
                        Exit For
                    Else
                        rbuf(l * 2 + 1) = pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).LoByte
                        s += 1
                    End If
                Next
                ' Bytes are stored in order up to the first terminator, so s is exactly the count
                ' kept. When the first byte is a terminator, s = 0, ReDim to (-1) yields an empty
                ' array, and the decoded text is "".
                ReDim Preserve rbuf(s - 1)
                Dim wk As String = ss.GetString(rbuf)
                ' The first empty slot marks the end of the stored comments. Exit For leaves the k
                ' loop, and the outer loop then continues from the value assigned to i.
                If wk.Length = 0 Then
                    k = PLC_COMMENT_READ_UNIT
                    i = 7809
                    Exit For
                Else
                    CommentArr.Add(wk)
                End If
            Next
        Next

        ReadComment = 1
    End Function

    Public Function WriteComment(ByVal id As Integer) As Integer
        WriteComment = 0

        ' Writing is refused unless CheckFastenExecFlag returns 1; any other code is passed back
        ' to the caller unchanged.
        Dim rc As Integer = CheckFastenExecFlag(id, False)
        If rc <> 1 Then
            LogMessage = "During the tightening error."
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" + rc.ToString)
            WriteComment = rc
            Exit Function
        End If
        ' Waits for COIL_WRITE_MANAGEMENT_AREA to clear before the area is overwritten; if the
        ' wait does not return 1, the method returns 0.
        rc = WaitCoilFlagOff(id, COIL_WRITE_MANAGEMENT_AREA)
        If rc <> 1 Then
            LogMessage = "While writing from a different."
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_MANAGEMENT_AREA")
            WriteComment = 0
            Exit Function
        End If

        Dim ss As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
        Dim i As Integer = 0
        ' Runs one step past the last comment. That pass keeps the default two zero bytes of
        ' lineBuff and so builds an all-zero record, which ReadComment decodes as "" and treats as
        ' the end.
        For j As Integer = 0 To CommentArr.Count
            Dim lineBuff(1) As Byte
            If j < CommentArr.Count Then
                Dim wk As String = CType(CommentArr(j), String)
                lineBuff = ss.GetBytes(wk)
            End If
            Dim k As Integer
            ' Fills exactly EMF_PLC_LADDER_COMMENT_NUM registers per comment, each cleared to 0
            ' before its high and low bytes are set. "ABC" becomes 0x4142, 0x4300, 0, and so on;
            ' bytes past 2*NUM are dropped.
            For k = 0 To ((EMF_PLC_LADDER_COMMENT_NUM - 1) * 2) Step 2
                pData.ExMF(EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_COMMENT + i + (k \ 2)).Value = 0
                If k < lineBuff.Length Then
                    pData.ExMF(EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_COMMENT + i + (k \ 2)).HiByte = lineBuff(k)
                End If
                If (k + 1) < lineBuff.Length Then
                    pData.ExMF(EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_COMMENT + i + (k \ 2)).LoByte = lineBuff(k + 1)
                End If
            Next
            i += (EMF_PLC_LADDER_COMMENT_NUM)
        Next

        ' Sends every comment record plus only the first register of the terminator record. That
        ' single zero register is enough, because the reader stops at its 0 high byte.
        Dim amount As Integer = ((EMF_PLC_LADDER_COMMENT_NUM) * CommentArr.Count) + 1
        If pMbHnr.WriteExtMemFileMulti(id, EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_COMMENT, amount) Then
            WriteComment = 1
        Else
            LogMessage = "Fails to PLC comment write. id = " & id.ToString
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "Fails to PLC comment write. id = " & id.ToString)
        End If
    End Function

    '=======================================================
    '޲Ľė
    '=======================================================
    Public Function ReadLadderImage(ByVal id As Integer) As Integer
        ReadLadderImage = 0

        Dim ss As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

        ' Each request reads PLC_LDRIMAGE_READ_UNIT lines of 40 registers (80 bytes) each, which
        ' is 800 registers, stepping i by 800 until it passes 40192.
        For i As Integer = EMF_PLC_LADDER_IMAGE To 40192 Step (PLC_LDRIMAGE_READ_UNIT * 40)
            Dim rwUnit As Integer = 40 * PLC_LDRIMAGE_READ_UNIT
            Dim rc As Integer = pMbHnr.ReadExtMemFileMulti(id, EMF_PLC_LADDER_AREA, i, rwUnit)
            If rc <> rwUnit Then
                LogMessage = "Fails to PLC ladder image read. id = " + id.ToString
                Exit Function
            End If

            For k As Integer = 0 To (PLC_LDRIMAGE_READ_UNIT - 1)
                Dim rbuf(80) As Byte
                Dim s As Integer = 0
                Dim idx As Integer

                For l As Integer = 0 To 39
                    idx = i + 40 * k
                    If ((pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).HiByte = &HFF) Or (pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).HiByte = 0)) Then
                        Exit For
                    Else
                        rbuf(l * 2) = pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).HiByte
                        s += 1
                    End If
                    If ((pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).LoByte = &HFF) Or (pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).LoByte = 0)) Then
                        Exit For
                    Else
                        rbuf(l * 2 + 1) = pData.ExMF(EMF_PLC_LADDER_AREA, idx + l).LoByte
                        s += 1
                    End If
                Next
                ReDim Preserve rbuf(s - 1)
                Dim wk As String = ss.GetString(rbuf)
                ' An empty line or a "$" line ends the image, and "$" is kept in the list as the
                ' end marker. Setting i to 40193 puts it above the 40192 bound, so the outer loop
                ' ends as soon as the k loop is left.
                If wk.Length = 0 Or wk = "$" Then
                    k = PLC_LDRIMAGE_READ_UNIT
                    i = 40193
                    If wk = "$" Then
                        LadderImageArr.Add(wk)
                    End If
                    Exit For
                Else
                    ' Writes pad unused bytes with spaces (0x2020), so stored lines are trimmed
                    ' here to recover the original text.
                    wk = wk.Trim(" "c)
                    LadderImageArr.Add(wk)
                End If
            Next
        Next

        ReadLadderImage = 1
    End Function

    Public Function WriteLadderImage(ByVal id As Integer, Optional ByVal writeFlash As Boolean = True) As Integer
        WriteLadderImage = 0

        Dim rc As Integer = CheckFastenExecFlag(id, False)
        If rc <> 1 Then
            LogMessage = "During the tightening error."
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" + rc.ToString)
            WriteLadderImage = rc
            Exit Function
        End If
        rc = WaitCoilFlagOff(id, COIL_WRITE_MANAGEMENT_AREA)
        If rc <> 1 Then
            LogMessage = "While writing from a different."
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_MANAGEMENT_AREA")
            WriteLadderImage = 0
            Exit Function
        End If

        Dim ss As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
        Dim i As Integer = 0
        ' The extra pass with j = Count writes a terminator line whose first register becomes
        ' 0x0000. ReadLadderImage decodes that line as "" and stops there.
        For j As Integer = 0 To LadderImageArr.Count
            Dim lineBuff(1) As Byte
            If j < LadderImageArr.Count Then
                Dim wk As String = CType(LadderImageArr(j), String)
                lineBuff = ss.GetBytes(wk)
            End If
            Dim k As Integer
            For k = 0 To 78 Step 2
                ' Each of the 40 registers starts as two spaces and is then overwritten with the
                ' line's bytes. "AB" gives 0x4142 followed by 39 registers of 0x2020, and text
                ' past 80 bytes is dropped.
                pData.ExMF(EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_IMAGE + i + (k \ 2)).Value = &H2020
                If k < lineBuff.Length Then
                    pData.ExMF(EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_IMAGE + i + (k \ 2)).HiByte = lineBuff(k)
                End If
                If (k + 1) < lineBuff.Length Then
                    pData.ExMF(EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_IMAGE + i + (k \ 2)).LoByte = lineBuff(k + 1)
                End If
            Next
            i += 40
        Next

        ' Sends all image lines plus only the first register of the terminator line, which holds
        ' the 0x0000 end mark.
        Dim amount As Integer = (40 * LadderImageArr.Count) + 1
        If pMbHnr.WriteExtMemFileMulti(id, EMF_PLC_LADDER_AREA, EMF_PLC_LADDER_IMAGE, amount) Then
            ' With writeFlash set, raises COIL_WRITE_MANAGEMENT_AREA after a successful write. If
            ' raising the coil fails, the method returns 0 even though the data was already sent.
            If writeFlash Then
                rc = WriteCoilFlagOn(id, COIL_WRITE_MANAGEMENT_AREA)
                If rc <> 1 Then
                    MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_MANAGEMENT_AREA")
                    WriteLadderImage = 0
                    Exit Function
                End If
            End If
            WriteLadderImage = 1
        Else
            LogMessage = "Fails to PLC ladder image read. id = " & id.ToString
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "Fails to PLC ladder image write. id = " & id.ToString)
        End If
    End Function

    '=======================================================
    'PLCۡޭ
    '=======================================================
    Public Function ReadLadderCommand(ByVal id As Integer, ByVal LadderCommandArr As ArrayList) As Integer
        ' Empties the caller's list first, so it holds only this read's result.
        LadderCommandArr.Clear()
        ReadLadderCommand = 0
        Dim ss As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
        Dim rwunit As Integer = 32
        Dim end_ As Integer = 0 + rwunit * 200
        ' Reads the command area in 32-register blocks from offset 0 through 6400 inclusive, which
        ' is at most 201 requests.
        For i As Integer = 0 To end_ Step rwunit
            Dim rc As Integer = pMbHnr.ReadExtMemFileMulti(id, EMF_PLC_AREA, i, rwunit)
            If rc <> rwunit Then
                LogMessage = "Fails to PLC ladder command read. id = " + id.ToString
                Exit Function
            End If
            Dim cmmCnt As Integer = 0
            For k As Integer = 0 To (rwunit - 1)
                ' 0xFFFF is an empty word: it is counted and produces no entry in the list.
                If (pData.ExMF(EMF_PLC_AREA, i + k).Value = 65535) Then
                    cmmCnt += 1
                Else
                    Dim wk As String
                    ' A high byte of 0x80 marks an operator stored as its character code (0x8026
                    ' becomes "&"). Any other word becomes four hex digits (0x0123 becomes
                    ' "0123").
                    If pData.ExMF(EMF_PLC_AREA, i + k).HiByte = &H80 Then
                        wk = Chr(pData.ExMF(EMF_PLC_AREA, i + k).Value And &HFF)
                    Else
                        wk = pData.ExMF(EMF_PLC_AREA, i + k).Value.ToString("X4")
                    End If
                    LadderCommandArr.Add(wk)
                End If
            Next

            ' A block made entirely of 0xFFFF words ends the read. Any other block adds its words
            ' and then a "" entry as a separator.
            If cmmCnt >= rwunit Then
                Exit For
            End If
            LadderCommandArr.Add("")
        Next

        ReadLadderCommand = 1
    End Function

    Public Function WriteLadderCommand(ByVal id As Integer, ByVal LadderCommandArr As ArrayList, Optional ByVal writeFlash As Boolean = True) As Integer
        WriteLadderCommand = 0

        Dim mbval As Integer = 0
        ' Each entry is a comma-separated line encoded into EMF_PLC_CALC_STEP_DATA_STEP words at
        ' j*STEP. The extra pass with j = Count writes one step made entirely of 0xFFFF words
        ' after the last line.
        For j As Integer = 0 To LadderCommandArr.Count
            mbval = 0 + (EMF_PLC_CALC_STEP_DATA_STEP * j)
            Dim ss() As String
            Dim line As String
            If j >= LadderCommandArr.Count Then
                line = ""
                ss = line.Split(","c)
            Else
                line = CType(LadderCommandArr(j), String)
                ss = line.Split(","c)
            End If

            Dim fExt As Boolean = False
            ' A line with more than three tokens whose third-from-last token is "=" uses the
            ' extended form, in which "=" takes two value tokens instead of one.
            If ss.Length > 3 Then
                If ss(ss.Length - 3) = "=" Then
                    fExt = True
                End If
            End If

            Dim i As Integer
            For i = 0 To (EMF_PLC_CALC_STEP_DATA_STEP - 1)
                Dim val2 As UInt16
                ' Positions past the line's tokens, and every position of an empty line, are
                ' filled with 0xFFFF, so each line fills exactly STEP words.
                If ((i >= ss.Length) Or (line = "")) Then
                    pData.ExMF(EMF_PLC_AREA, mbval).Value = &HFFFF
                    mbval += 1
                    Continue For
                End If

                Select Case ss(i)
                    '--» & | !
                    Case Is = "&", "|", "!"
                        ' Operators are stored as their ASCII code with a high byte of 0x80; "&"
                        ' becomes 0x8026, "|" becomes 0x807C and "!" becomes 0x8021.
                        pData.ExMF(EMF_PLC_AREA, mbval).Value = Asc(ss(i))
                        pData.ExMF(EMF_PLC_AREA, mbval).HiByte = &H80
                        mbval += 1

                        '--ذ  (=n)
                    Case Is = "="
                        ' "=" must be followed by a hex token. Example: "0010,&,0020,=,0100,0002"
                        ' is extended and gives 0x0010, 0x8026, 0x0020, 0x803D, 0x4100, 0x0002,
                        ' with the rest filled as 0xFFFF.
                        pData.ExMF(EMF_PLC_AREA, mbval).Value = Asc(ss(i))
                        pData.ExMF(EMF_PLC_AREA, mbval).HiByte = &H80
                        mbval += 1
                        val2 = Convert.ToUInt16(ss(i + 1), 16)
                        pData.ExMF(EMF_PLC_AREA, mbval).Value = val2
                        mbval += 1
                        ' In the extended form, 0x4000 is added to the first value word and the
                        ' next token is written as a further word. i is advanced past both
                        ' consumed tokens, so words written still match tokens consumed.
                        If fExt Then
                            pData.ExMF(EMF_PLC_AREA, mbval - 1).Value += &H4000
                            pData.ExMF(EMF_PLC_AREA, mbval).Value = Convert.ToUInt16(ss(i + 2), 16)
                            mbval += 1
                            i += 1
                        End If
                        i += 1

                        '--»
                    Case Else
                        ' Any other token is parsed as a hexadecimal UInt16. Convert.ToUInt16
                        ' throws for text that is not hex or does not fit in 16 bits.
                        Dim val As UInt16 = Convert.ToUInt16(ss(i), 16)
                        pData.ExMF(EMF_PLC_AREA, mbval).Value = val
                        mbval += 1
                End Select
            Next
        Next

        ' Because each line fills exactly STEP words, mbval ends at STEP*(Count+1), and that count
        ' includes the terminator step.
        Dim amount As Integer = mbval
        If pMbHnr.WriteExtMemFileMulti(id, EMF_PLC_AREA, 0, amount) Then
            If writeFlash Then
                ' With writeFlash set, raises COIL_WRITE_PLC_AREA after the data is sent; failing
                ' to raise it makes the method return 0.
                Dim rc As Integer = WriteCoilFlagOn(id, COIL_WRITE_PLC_AREA)
                If rc <> 1 Then
                    MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_PLC_AREA")
                    WriteLadderCommand = 0
                    Exit Function
                End If
            End If
            WriteLadderCommand = 1
        Else
            LogMessage = "Fails to PLC ladder command read. id = " + id.ToString
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF_PLC_CALC_STEP_DATA")
        End If
    End Function
    Public Function InitPlcLadderArea(ByVal id As Integer) As Integer
        '---˰޸ܴر
        Dim k As Integer = 0
        ' Fills 4000 command words and the whole ladder area cache with 0xFFFF, the value the read
        ' methods treat as empty or as a terminator.
        For i As Integer = 0 To 3999
            pData.ExMF(EMF_PLC_AREA, k + i).Value = &HFFFF
        Next

        '---˰ėر
        For i As Integer = 0 To 65535
            pData.ExMF(EMF_PLC_LADDER_AREA, i).Value = &HFFFF
        Next

        Dim amount As Integer = 4000
        ' Writes the command area and raises COIL_WRITE_PLC_AREA. Any failure returns 0 before the
        ' ladder area is sent.
        If pMbHnr.WriteExtMemFileMulti(id, EMF_PLC_AREA, 0, amount) Then
            Dim rc As Integer = WriteCoilFlagOn(id, COIL_WRITE_PLC_AREA)
            If rc <> 1 Then
                MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteCoilFlagOn:EMF_PLC_CALC_STEP_DATA")
                InitPlcLadderArea = 0
                Exit Function
            End If
        Else
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteExtMemFileMulti:COIL_WRITE_PLC_AREA")
            InitPlcLadderArea = 0
            Exit Function
        End If

        ' Sends the ladder area from the cache and then raises COIL_WRITE_MANAGEMENT_AREA. The
        ' method returns 1 only when both areas were written and both coils were raised.
        If pMbHnr.WriteExtMemFileMulti(id, EMF_PLC_LADDER_AREA, 0, 65535) Then
            Dim rc As Integer = WriteCoilFlagOn(id, COIL_WRITE_MANAGEMENT_AREA)
            If rc <> 1 Then
                MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_MANAGEMENT_AREA")
                InitPlcLadderArea = 0
                Exit Function
            End If
        Else
            MakeLogMsg(Me.GetType.ToString, Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF_PLC_LADDER_AREA")
            InitPlcLadderArea = 0
            Exit Function
        End If
        InitPlcLadderArea = 1
    End Function

End Class
