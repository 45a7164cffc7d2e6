Option Strict Off
Option Explicit On
Imports Hnr2K
Imports ElmeRio
Partial Module MdlHNRPrn

    ''' <summary>
    ''' Builds a two-sided table, inputs on the left and outputs on the right, and writes it to
    ''' Print_FieldbusIOAssign.dat. Each row is one fieldbus entry or one part of a split entry.
    ''' Input and output are walked in the same loop but keep separate bit counters and row
    ''' counters, so the two sides can end at different row counts. bHex and the byte-order flag are
    ''' passed to GetIndex for the NO. column.
    ''' </summary>
    Function PrintDataOutFieldBus(ByVal pro As MdlHNRHeader.STR_PROJECT, ByVal SIdx As Integer, ByVal bHex As Boolean) As Boolean
        Dim sFile As String
        Dim iNo As Integer
        Dim sTxtLine As String
        ' Widths for the NO., IN/OUT, TYPE and SIGNAL columns, used for data rows, blank rows and
        ' the header, which repeats all four twice per line.
        Dim iSize() As Integer = {13, 7, 7, 25}
        Dim i As Integer
        Dim iFiledBusMaxIn As Integer
        Dim iFiledBusMaxOut As Integer
        Dim iFiledBusMax As Integer
        Dim iCntIn As Integer
        Dim iCntOut As Integer
        Dim iCntIn2 As Integer
        Dim iCntOut2 As Integer
        Dim iCntIn3 As Integer
        Dim iCntOut3 As Integer
        Dim iFiledBusMaxIn2 As Integer
        Dim iFiledBusMaxOut2 As Integer
        Dim strFieldBusInName As String
        Dim strFieldBusOutName As String
        Dim bByteHi As Boolean
        Dim bOutByteHi As Boolean
        Dim sw As System.IO.StreamWriter
        Dim iLoopCnt As Integer
        Dim iLine As Integer
        Dim bRtn As Boolean = True
        Dim FieldBusIn() As MdlHNRHeader.STR_FIELD
        Dim FieldBusOut() As MdlHNRHeader.STR_FIELD
        Dim sFiledBusInLine() As String
        Dim sFiledBusOutLine() As String
        Dim bOutBitAll As Boolean
        Dim bInBitAll As Boolean
        Dim bOutByteAll As Boolean
        Dim bInByteAll As Boolean
        Dim bShortInt As Boolean

        ' LoadFieldBus runs before the input and output bitmaps are read from
        ' pro.Spindle(SIdx).FieldbusIOAssign below.
        Call LoadFieldBus(pro, SIdx)

        ' Both entry arrays get 1009 slots before conversion. CnvFieldbusData fills them, and its
        ' return value is the highest bit index at which the walk below may start an entry.
        ReDim FieldBusIn(1008)
        ReDim FieldBusOut(1008)
        iFiledBusMaxIn = CnvFieldbusData(pro.Spindle(SIdx).FieldbusIOAssign.FIELDBUS_INPUT_BITMAP, FieldBusIn)
        iFiledBusMaxOut = CnvFieldbusData(pro.Spindle(SIdx).FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP, FieldBusOut)
        ' The larger of the two limits sizes both row arrays and bounds the outer loop. Each pass
        ' advances each unfinished side by at least one bit, so max+1 passes carry both counters
        ' past their limits.
        iFiledBusMax = IIf(iFiledBusMaxIn < iFiledBusMaxOut, iFiledBusMaxOut, iFiledBusMaxIn)
        ReDim sFiledBusInLine(iFiledBusMax)
        ReDim sFiledBusOutLine(iFiledBusMax)
        ' iCntIn and iCntOut are bit positions in the entry arrays, and iFiledBusMaxIn2 and
        ' iFiledBusMaxOut2 are the next row to fill. iCntIn2 and iCntOut2 go only to GetIndex for
        ' input rows, and iCntIn3 and iCntOut3 only to GetIndex for output rows.
        iCntIn2 = 0
        iCntOut2 = 0
        iCntIn3 = 0
        iCntOut3 = 0
        iCntIn = 0
        iCntOut = 0
        iFiledBusMaxIn2 = 0
        iFiledBusMaxOut2 = 0
        iLine = 0

        bOutByteHi = False
        bByteHi = False
        bInByteAll = False
        bOutByteAll = False

        ' bShortInt is True only when the byte order parameter is 0. It reaches GetIndex for every
        ' row on both sides.
        bShortInt = IIf(pro.Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER = 0, True, False)

        bOutBitAll = False
        bInBitAll = False
        ' Every row on both sides is first filled with empty cells of the four widths. Rows that
        ' one side never reaches still hold a value when the two halves are joined at the end.
        For iLoopCnt = 0 To iFiledBusMax
            sFiledBusInLine(iLoopCnt) = Hidarizume("", iSize(0), 0)
            sFiledBusInLine(iLoopCnt) = sFiledBusInLine(iLoopCnt) & Hidarizume("", iSize(1), 0)
            sFiledBusInLine(iLoopCnt) = sFiledBusInLine(iLoopCnt) & Hidarizume("", iSize(2), 0)
            sFiledBusInLine(iLoopCnt) = sFiledBusInLine(iLoopCnt) & Hidarizume("", iSize(3), 0)
            sFiledBusOutLine(iLoopCnt) = Hidarizume("", iSize(0), 0)
            sFiledBusOutLine(iLoopCnt) = sFiledBusOutLine(iLoopCnt) & Hidarizume("", iSize(1), 0)
            sFiledBusOutLine(iLoopCnt) = sFiledBusOutLine(iLoopCnt) & Hidarizume("", iSize(2), 0)
            sFiledBusOutLine(iLoopCnt) = sFiledBusOutLine(iLoopCnt) & Hidarizume("", iSize(3), 0)
        Next iLoopCnt
        ' ''Input if start
        For iLoopCnt = 0 To iFiledBusMax
            ' Stops once both bit counters have passed their limits. Until then, a side that has
            ' already finished is skipped by its own If below.
            If iCntIn > iFiledBusMaxIn And iCntOut > iFiledBusMaxOut Then
                Exit For
            End If
            ' The input side runs only while both its row counter and its bit counter are within
            ' iFiledBusMaxIn.
            If iFiledBusMaxIn2 <= iFiledBusMaxIn And iCntIn <= iFiledBusMaxIn Then
                ' At each 16-bit boundary the space-line and all-bit checks are refreshed.
                ' bInBitAll then holds for every row until the next boundary and is passed to
                ' GetIndex.
                If iCntIn Mod 16 = 0 Then
                    bInByteAll = ChkSpaceLine(iCntIn, FieldBusIn)
                    bInBitAll = ChkAllBit(iCntIn, FieldBusIn)
                End If
                If iCntIn Mod 8 = 0 Then

                End If
                ' A spacer entry prints "---" and clears bByteHi, so a spacer never takes the
                ' three-row split below.
                If FieldBusIn(iCntIn).bSpace = True Then
                    strFieldBusInName = "---"
                    bByteHi = False
                Else

                    ' For other entries the name comes from the register, address and high-byte
                    ' flag. The value of bByteHi after this call decides whether the entry gets
                    ' one, two or three rows.
                    strFieldBusInName = GetFieldbusInName(FieldBusIn(iCntIn).iReg, FieldBusIn(iCntIn).lAdr, FieldBusIn(iCntIn).bHighByte, bByteHi)
                End If
                ' First row of the entry holds NO. from GetIndex, then the direction, the type
                ' name and, in the branch below, the signal name.
                sFiledBusInLine(iFiledBusMaxIn2) = Hidarizume(CStr(GetIndex(FieldBusIn(iCntIn).iType, iCntIn2, iCntOut2, bInBitAll, bShortInt, bHex)), iSize(0), 0)
                sFiledBusInLine(iFiledBusMaxIn2) = sFiledBusInLine(iFiledBusMaxIn2) & Hidarizume("IN", iSize(1), 0)
                sFiledBusInLine(iFiledBusMaxIn2) = sFiledBusInLine(iFiledBusMaxIn2) & Hidarizume(GetFieldbusType(FieldBusIn(iCntIn).iType), iSize(2), 0)
                If bByteHi = False Then
                    ' A type 3 entry without bByteHi is split over two rows, upper word first, and
                    ' GetIndex is called again for the second row. Example: a type 3 entry at bit
                    ' 0 fills rows 0 and 1, the row counter ends at 2 and iCntIn moves to 32.
                    If FieldBusIn(iCntIn).iType = 3 Then
                        sFiledBusInLine(iFiledBusMaxIn2) = sFiledBusInLine(iFiledBusMaxIn2) & Hidarizume(strFieldBusInName & "(BIT31..BIT16)", iSize(3), 0)

                        sFiledBusInLine(iFiledBusMaxIn2 + 1) = Hidarizume(CStr(GetIndex(FieldBusIn(iCntIn).iType, iCntIn2, iCntOut2, bInBitAll, bShortInt, bHex)), iSize(0), 0)
                        sFiledBusInLine(iFiledBusMaxIn2 + 1) = sFiledBusInLine(iFiledBusMaxIn2 + 1) & Hidarizume("IN", iSize(1), 0)
                        sFiledBusInLine(iFiledBusMaxIn2 + 1) = sFiledBusInLine(iFiledBusMaxIn2 + 1) & Hidarizume(GetFieldbusType(FieldBusIn(iCntIn).iType), iSize(2), 0)
                        sFiledBusInLine(iFiledBusMaxIn2 + 1) = sFiledBusInLine(iFiledBusMaxIn2 + 1) & Hidarizume(strFieldBusInName & "(BIT15..BIT0)", iSize(3), 0)

                        iFiledBusMaxIn2 = iFiledBusMaxIn2 + 1
                    Else
                        sFiledBusInLine(iFiledBusMaxIn2) = sFiledBusInLine(iFiledBusMaxIn2) & Hidarizume(strFieldBusInName, iSize(3), 0)
                    End If
                Else
                    ' When bByteHi is set, the entry is split into three rows suffixed (YYMM),
                    ' (DDHH) and (mmSS), and the row counter advances by 3 in total.
                    sFiledBusInLine(iFiledBusMaxIn2) = sFiledBusInLine(iFiledBusMaxIn2) & Hidarizume(strFieldBusInName & "(YYMM)", iSize(3), 0)

                    sFiledBusInLine(iFiledBusMaxIn2 + 1) = Hidarizume(CStr(GetIndex(FieldBusIn(iCntIn).iType, iCntIn2, iCntOut2, bInBitAll, bShortInt, bHex)), iSize(0), 0)
                    sFiledBusInLine(iFiledBusMaxIn2 + 1) = sFiledBusInLine(iFiledBusMaxIn2 + 1) & Hidarizume("IN", iSize(1), 0)
                    sFiledBusInLine(iFiledBusMaxIn2 + 1) = sFiledBusInLine(iFiledBusMaxIn2 + 1) & Hidarizume(GetFieldbusType(FieldBusIn(iCntIn).iType), iSize(2), 0)
                    sFiledBusInLine(iFiledBusMaxIn2 + 1) = sFiledBusInLine(iFiledBusMaxIn2 + 1) & Hidarizume(strFieldBusInName & "(DDHH)", iSize(3), 0)

                    sFiledBusInLine(iFiledBusMaxIn2 + 2) = Hidarizume(CStr(GetIndex(FieldBusIn(iCntIn).iType, iCntIn2, iCntOut2, bInBitAll, bShortInt, bHex)), iSize(0), 0)
                    sFiledBusInLine(iFiledBusMaxIn2 + 2) = sFiledBusInLine(iFiledBusMaxIn2 + 2) & Hidarizume("IN", iSize(1), 0)
                    sFiledBusInLine(iFiledBusMaxIn2 + 2) = sFiledBusInLine(iFiledBusMaxIn2 + 2) & Hidarizume(GetFieldbusType(FieldBusIn(iCntIn).iType), iSize(2), 0)
                    sFiledBusInLine(iFiledBusMaxIn2 + 2) = sFiledBusInLine(iFiledBusMaxIn2 + 2) & Hidarizume(strFieldBusInName & "(mmSS)", iSize(3), 0)

                    iFiledBusMaxIn2 = iFiledBusMaxIn2 + 2
                End If
                ' Counts the entry's first row. Extra rows from either split were already added
                ' above.
                iFiledBusMaxIn2 = iFiledBusMaxIn2 + 1
                ' Advances the bit counter by the width of the entry type: 1 for type 0 and
                ' unknown types, 8 for types 1 and 4, 16 for type 2 (48 when bByteHi is set) and
                ' 32 for type 3. Example: a type 2 entry with bByteHi set at bit 16 moves iCntIn
                ' to 64.
                Select Case FieldBusIn(iCntIn).iType
                    Case 0
                        iCntIn = iCntIn + 1
                    Case 1, 4
                        iCntIn = iCntIn + 8
                    Case 2
                        If bByteHi = True Then
                            iCntIn = iCntIn + 48
                        Else
                            iCntIn = iCntIn + 16
                        End If
                    Case 3
                        iCntIn = iCntIn + 32
                    Case Else
                        iCntIn = iCntIn + 1
                End Select
            End If
            ' ''Input if end
            ' ''Output if start

            If iFiledBusMaxOut2 <= iFiledBusMaxOut And iCntOut <= iFiledBusMaxOut Then
                ' The output side repeats the input steps with its own counters, flags and
                ' GetIndex counters. A layout change on one side needs the same change here to
                ' keep the halves matching.
                If iCntOut Mod 16 = 0 Then
                    bOutByteAll = ChkSpaceLine(iCntOut, FieldBusOut)
                    bOutBitAll = ChkAllBit(iCntOut, FieldBusOut)
                End If
                If iCntOut Mod 8 = 0 Then
                End If
                ' A spacer clears bOutByteHi so it prints as a single "---" row.
                If FieldBusOut(iCntOut).bSpace = True Then
                    strFieldBusOutName = "---"
                    bOutByteHi = False
                Else
                    ' The value of bOutByteHi after this call decides between one, two or three
                    ' output rows.
                    strFieldBusOutName = GetFieldbusOutName(FieldBusOut(iCntOut).iReg, FieldBusOut(iCntOut).lAdr, FieldBusOut(iCntOut).bHighByte, bOutByteHi)
                End If
                sFiledBusOutLine(iFiledBusMaxOut2) = Hidarizume(CStr(GetIndex(FieldBusOut(iCntOut).iType, iCntIn3, iCntOut3, bOutBitAll, bShortInt, bHex)), iSize(0), 0)
                sFiledBusOutLine(iFiledBusMaxOut2) = sFiledBusOutLine(iFiledBusMaxOut2) & Hidarizume("OUT", iSize(1), 0)
                sFiledBusOutLine(iFiledBusMaxOut2) = sFiledBusOutLine(iFiledBusMaxOut2) & Hidarizume(GetFieldbusType(FieldBusOut(iCntOut).iType), iSize(2), 0)
                If bOutByteHi = False Then
                    ' A type 3 output is split into upper and lower word rows, as on the input
                    ' side.
                    If FieldBusOut(iCntOut).iType = 3 Then
                        sFiledBusOutLine(iFiledBusMaxOut2) = sFiledBusOutLine(iFiledBusMaxOut2) & Hidarizume(strFieldBusOutName & "(BIT31..BIT16)", iSize(3), 0)

                        sFiledBusOutLine(iFiledBusMaxOut2 + 1) = Hidarizume(CStr(GetIndex(FieldBusOut(iCntOut).iType, iCntIn3, iCntOut3, bOutBitAll, bShortInt, bHex)), iSize(0), 0)
                        sFiledBusOutLine(iFiledBusMaxOut2 + 1) = sFiledBusOutLine(iFiledBusMaxOut2 + 1) & Hidarizume("OUT", iSize(1), 0)
                        sFiledBusOutLine(iFiledBusMaxOut2 + 1) = sFiledBusOutLine(iFiledBusMaxOut2 + 1) & Hidarizume(GetFieldbusType(FieldBusOut(iCntOut).iType), iSize(2), 0)
                        sFiledBusOutLine(iFiledBusMaxOut2 + 1) = sFiledBusOutLine(iFiledBusMaxOut2 + 1) & Hidarizume(strFieldBusOutName & "(BIT15..BIT0)", iSize(3), 0)

                        iFiledBusMaxOut2 = iFiledBusMaxOut2 + 1
                    Else
                        sFiledBusOutLine(iFiledBusMaxOut2) = sFiledBusOutLine(iFiledBusMaxOut2) & Hidarizume(strFieldBusOutName, iSize(3), 0)
                    End If
                Else
                    ' A three-row output split, suffixed (YYMM), (DDHH) and (mmSS), adds 3 rows in
                    ' total.
                    sFiledBusOutLine(iFiledBusMaxOut2) = sFiledBusOutLine(iFiledBusMaxOut2) & Hidarizume(strFieldBusOutName & "(YYMM)", iSize(3), 0)

                    sFiledBusOutLine(iFiledBusMaxOut2 + 1) = Hidarizume(CStr(GetIndex(FieldBusOut(iCntOut).iType, iCntIn3, iCntOut3, bOutBitAll, bShortInt, bHex)), iSize(0), 0)
                    sFiledBusOutLine(iFiledBusMaxOut2 + 1) = sFiledBusOutLine(iFiledBusMaxOut2 + 1) & Hidarizume("OUT", iSize(1), 0)
                    sFiledBusOutLine(iFiledBusMaxOut2 + 1) = sFiledBusOutLine(iFiledBusMaxOut2 + 1) & Hidarizume(GetFieldbusType(FieldBusOut(iCntOut).iType), iSize(2), 0)
                    sFiledBusOutLine(iFiledBusMaxOut2 + 1) = sFiledBusOutLine(iFiledBusMaxOut2 + 1) & Hidarizume(strFieldBusOutName & "(DDHH)", iSize(3), 0)

                    sFiledBusOutLine(iFiledBusMaxOut2 + 2) = Hidarizume(CStr(GetIndex(FieldBusOut(iCntOut).iType, iCntIn3, iCntOut3, bOutBitAll, bShortInt, bHex)), iSize(0), 0)
                    sFiledBusOutLine(iFiledBusMaxOut2 + 2) = sFiledBusOutLine(iFiledBusMaxOut2 + 2) & Hidarizume("OUT", iSize(1), 0)
                    sFiledBusOutLine(iFiledBusMaxOut2 + 2) = sFiledBusOutLine(iFiledBusMaxOut2 + 2) & Hidarizume(GetFieldbusType(FieldBusOut(iCntOut).iType), iSize(2), 0)
                    sFiledBusOutLine(iFiledBusMaxOut2 + 2) = sFiledBusOutLine(iFiledBusMaxOut2 + 2) & Hidarizume(strFieldBusOutName & "(mmSS)", iSize(3), 0)

                    iFiledBusMaxOut2 = iFiledBusMaxOut2 + 2
                End If
                iFiledBusMaxOut2 = iFiledBusMaxOut2 + 1
                ' Same bit widths as the input side, including the 48-bit advance for a split type
                ' 2 entry.
                Select Case FieldBusOut(iCntOut).iType
                    Case 0
                        iCntOut = iCntOut + 1
                    Case 1, 4
                        iCntOut = iCntOut + 8
                    Case 2
                        If bOutByteHi = True Then
                            iCntOut = iCntOut + 48
                        Else
                            iCntOut = iCntOut + 16
                        End If
                    Case 3
                        iCntOut = iCntOut + 32
                    Case Else
                        iCntOut = iCntOut + 1
                End Select
            End If
            ' ''Output if end
            iLine = iLine + 1
        Next iLoopCnt

        ' The file name is fixed and the writer is opened with append False, so each call replaces
        ' the previous fieldbus table.
        sFile = GetBRIRITECSystemPath("\Temp") + "\" & "Print_FieldbusIOAssign.dat"

        sw = New System.IO.StreamWriter(sFile, False, System.Text.Encoding.Default)

        ' Record codes used here: 1 title, 2 project name, 3 spindle code address, 15 column
        ' header, 16 each table row.
        iNo = 1
        sTxtLine = CStr(iNo) & ",FIELDBUS I/O ASSIGN"
        sw.Write(sTxtLine & vbCrLf)

        iNo = 2
        sTxtLine = CStr(iNo) & ",PROJECT NAME : " & pro.Name
        sw.Write(sTxtLine & vbCrLf)

        iNo = 3
        sTxtLine = CStr(iNo) & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        sw.Write(sTxtLine & vbCrLf)

        ' The header repeats the four column titles, once above the input half and once above the
        ' output half.
        iNo = 15
        sTxtLine = CStr(iNo) & ","
        sTxtLine = sTxtLine & Hidarizume("NO.", iSize(0), 0)
        sTxtLine = sTxtLine & Hidarizume("IN/OUT", iSize(1), 0)
        sTxtLine = sTxtLine & Hidarizume("TYPE", iSize(2), 0)
        sTxtLine = sTxtLine & Hidarizume("SIGNAL", iSize(3), 0)
        sTxtLine = sTxtLine & Hidarizume("NO.", iSize(0), 0)
        sTxtLine = sTxtLine & Hidarizume("IN/OUT", iSize(1), 0)
        sTxtLine = sTxtLine & Hidarizume("TYPE", iSize(2), 0)
        sTxtLine = sTxtLine & Hidarizume("SIGNAL", iSize(3), 0)
        sw.Write(sTxtLine & vbCrLf)

        ' The number of printed rows is the larger of the two filled row counters. Example: with 5
        ' input rows and 3 output rows, 5 lines are written and the last 2 use the blank output
        ' cells prepared at the start.
        For i = 0 To CInt(IIf(iFiledBusMaxOut2 < iFiledBusMaxIn2, iFiledBusMaxIn2, iFiledBusMaxOut2) - 1)
            iNo = 16
            sTxtLine = CStr(iNo) & ","
            sTxtLine = sTxtLine & sFiledBusInLine(i)
            sTxtLine = sTxtLine & sFiledBusOutLine(i)
            sw.Write(sTxtLine & vbCrLf)
        Next i

        sw.Close()

        ' bRtn is never changed, so the result is True whenever the function completes. An error
        ' while opening or writing the file raises instead of returning False.
        PrintDataOutFieldBus = bRtn
    End Function

    ''' <summary>
    ''' Writes the spindle's system information to Print_SystemInfomation.dat: records 1 to 3, then
    ''' nine items, each as a record 12 label line followed by a record 11 value line.
    ''' </summary>
    Function PrintDataOutToolPara(ByVal pro As MdlHNRHeader.STR_PROJECT, ByVal SIdx As Integer) As Boolean

        Dim sFile As String
        Dim iNo As Integer
        Dim sTxtLine As String
        Dim sw As System.IO.StreamWriter
        Dim bRtn As Boolean = True


        ' Fixed file name, opened for overwrite like the fieldbus table.
        sFile = GetBRIRITECSystemPath("\Temp") + "\" & "Print_SystemInfomation.dat"

        sw = New System.IO.StreamWriter(sFile, False, System.Text.Encoding.Default)

        iNo = 1
        sTxtLine = CStr(iNo) & ",SYSTEM INFORMATION"
        sw.Write(sTxtLine & vbCrLf)

        iNo = 2
        sTxtLine = CStr(iNo) & ",PROJECT NAME : " & pro.Name
        sw.Write(sTxtLine & vbCrLf)

        iNo = 3
        sTxtLine = CStr(iNo) & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        sw.Write(sTxtLine & vbCrLf)

        '''TOOL TYPE
        iNo = 12
        sTxtLine = CStr(iNo) & ",1.TOOL TYPE"
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        sTxtLine = CStr(iNo) & "," & pro.Spindle(SIdx).SysInfo.strToolType
        sw.Write(sTxtLine & vbCrLf)
        '''TOOL SERI No.
        iNo = 12
        sTxtLine = CStr(iNo) & ",2.TOOL SERIAL No."
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        sTxtLine = CStr(iNo) & "," & pro.Spindle(SIdx).SysInfo.strToolSerialNum
        sw.Write(sTxtLine & vbCrLf)
        '''CNT
        iNo = 12
        sTxtLine = CStr(iNo) & ",3.CYCLE COUNTER"
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        ' The cycle counter value printed here is lngTighteningID.
        sTxtLine = CStr(iNo) & "," & pro.Spindle(SIdx).SysInfo.lngTighteningID.ToString
        sw.Write(sTxtLine & vbCrLf)
        '''GEAR RATI
        iNo = 12
        sTxtLine = CStr(iNo) & ",4.GEAR RATIO"
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        ' Both gear ratios are turned into text with the current culture, so the decimal separator
        ' follows the system settings.
        sTxtLine = CStr(iNo) & "," & pro.Spindle(SIdx).SysInfo.dblToolIntGear.ToString
        sw.Write(sTxtLine & vbCrLf)
        '''EXT GEAR RATI
        iNo = 12
        sTxtLine = CStr(iNo) & ",5.EXT RATIO"
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        sTxtLine = CStr(iNo) & "," & CStr(pro.Spindle(SIdx).SysInfo.dblToolExtGear)
        sw.Write(sTxtLine & vbCrLf)
        '''INITIAL ZERO
        iNo = 12
        sTxtLine = CStr(iNo) & ",6.INITIAL ZERO"
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        sTxtLine = CStr(iNo) & "," & CStr(pro.Spindle(SIdx).SysInfo.intToolInitial0)
        sw.Write(sTxtLine & vbCrLf)
        '''CHECK FORCE
        iNo = 12
        sTxtLine = CStr(iNo) & ",7.CHECK FORCE"
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        sTxtLine = CStr(iNo) & "," & CStr(pro.Spindle(SIdx).SysInfo.intToolCheckValue)
        sw.Write(sTxtLine & vbCrLf)
        '''CONTOROLLER SER No.
        iNo = 12
        sTxtLine = CStr(iNo) & ",8.CONTOLLER SER No."
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        sTxtLine = CStr(iNo) & "," & pro.Spindle(SIdx).SysInfo.strBlock0SerialNum
        sw.Write(sTxtLine & vbCrLf)
        '''Ver '20100616
        iNo = 12
        sTxtLine = CStr(iNo) & ",9.Ver"
        sw.Write(sTxtLine & vbCrLf)
        iNo = 11
        ' The version value joins the two version strings with a hyphen on one line.
        sTxtLine = CStr(iNo) & "," & pro.Spindle(SIdx).SysInfo.strH8SVer & "-" & pro.Spindle(SIdx).SysInfo.strSHVer
        sw.Write(sTxtLine & vbCrLf)
        sw.Close()

        ' Always True on completion, since bRtn is never changed.
        PrintDataOutToolPara = bRtn
    End Function

    ''' <summary>
    ''' Writes Print_Job.dat with one column per selected job. Jjobno holds job numbers and size is
    ''' the width passed to Hidarizume for every cell. hdr and data hold the label line and value
    ''' line of each row: slots 0 to 10 for job settings and 11 to 40 for the 30 steps.
    ''' </summary>
    Function PrintDataOutJobPara2(ByVal pro As MdlHNRHeader.STR_PROJECT, ByVal SIdx As Integer, ByVal Jjobno() As Integer, ByVal size As Integer) As Boolean
        Dim hdr(40) As String
        Dim data(40) As String
        Dim title As Integer
        Dim sFile As String
        Dim No As Integer
        Dim i As Integer
        Dim Jjobno2() As Integer

        Dim iNo As Integer
        Dim sTxtLine As String
        Dim sw As System.IO.StreamWriter
        Dim bRtn As Boolean = True
        ' Fixed file name, opened for overwrite with the default encoding.
        sFile = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") + "\" & "Print_Job.dat"

        sw = New System.IO.StreamWriter(sFile, False, System.Text.Encoding.Default)

        ' Jjobno holds 1-based job numbers and Jjobno2 the matching 0-based index into
        ' JobPara.Job, so job 5 reads Job(4). Only elements 0 through UBound-1 are converted and
        ' read below.
        ReDim Jjobno2(UBound(Jjobno))
        For No = 0 To UBound(Jjobno) - 1
            Jjobno2(No) = Jjobno(No) - 1
        Next

        iNo = 1
        sTxtLine = CStr(iNo) & ",JOB"
        sw.Write(sTxtLine & vbCrLf)

        iNo = 2
        sTxtLine = CStr(iNo) & ",PROJECT NAME : " & pro.Name
        sw.Write(sTxtLine & vbCrLf)

        iNo = 3
        sTxtLine = CStr(iNo) & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        sw.Write(sTxtLine & vbCrLf)

        ' title stays 0 until the first job is printed. That job creates each label and starts
        ' each value line, and later jobs only append a column.
        title = 0

        For No = 0 To UBound(Jjobno) - 1
            ' Entries of 0 or below are skipped and leave no column. If no entry is above 0, every
            ' hdr and data slot stays Nothing and writes as an empty line, because & treats
            ' Nothing as an empty string.
            If Jjobno(No) > 0 Then
                If title = 0 Then
                    iNo = 12
                    ' Labels carry record code 12 and values record code 11, matching the system
                    ' information file.
                    hdr(0) = CStr(iNo) & ",  JOB NO"
                    iNo = 11
                    data(0) = CStr(iNo) & "," & Hidarizume(CStr(Jjobno(No).ToString), size, 0)

                    iNo = 12
                    hdr(1) = CStr(iNo) & ",  JOB NAME"
                    iNo = 11
                    data(1) = CStr(iNo) & "," & Hidarizume(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_JOB_NAME, size, 0)

                    iNo = 12
                    hdr(2) = CStr(iNo) & ",  VIN NO"
                    iNo = 11
                    ' The VIN number comes from getVINNo with the 0-based job index, not the job
                    ' number.
                    data(2) = CStr(iNo) & "," & Hidarizume(MdlHNRPrn.getVINNo(pro, SIdx, Jjobno2(No)), size, 0)

                    iNo = 12
                    hdr(3) = CStr(iNo) & ",1.START TIME"
                    iNo = 11
                    data(3) = CStr(iNo) & "," & Hidarizume(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_START_WAIT_TIME.ToString, size, 0)

                    iNo = 12
                    hdr(4) = CStr(iNo) & ",2.END TIME"
                    iNo = 11
                    data(4) = CStr(iNo) & "," & Hidarizume(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_JOB_END_TIME.ToString, size, 0)

                    iNo = 12
                    hdr(5) = CStr(iNo) & ",3.COUNT TYPE"
                    iNo = 11
                    ' Setting values are masked before they index the LIST_ arrays: And &H1 gives
                    ' index 0 or 1, and And &H3 gives 0 to 3. Example: a JOB01_TOOL_LOOSING of 6
                    ' gives 6 And 3 = 2, the third entry of LIST_JOB_TOOL_LOOSING.
                    data(5) = CStr(iNo) & "," & Hidarizume(LIST_JOB_COUNT_END_METHOD(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_COUNT_METHOD And &H1)), size, 0)

                    iNo = 12
                    hdr(6) = CStr(iNo) & ",4.LINE COUNT"
                    iNo = 11
                    data(6) = CStr(iNo) & "," & Hidarizume(LIST_JOB_LINE_CONTROL_SELECT(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_LINE_CONTROL_SELECT And &H1)), size, 0)


                    iNo = 12
                    hdr(7) = CStr(iNo) & ",5.REPEAT"
                    iNo = 11
                    data(7) = CStr(iNo) & "," & Hidarizume(LIST_JOB_REPEAT_JOB(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_REPEAT_JOB And &H1)), size, 0)

                    iNo = 12
                    hdr(8) = CStr(iNo) & ",6.LOOSING"
                    iNo = 11
                    data(8) = CStr(iNo) & "," & Hidarizume(LIST_JOB_TOOL_LOOSING(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_TOOL_LOOSING And &H3)), size, 0)

                    iNo = 12
                    hdr(9) = CStr(iNo) & ",7.CONTINUE"
                    iNo = 11
                    data(9) = CStr(iNo) & "," & Hidarizume(LIST_JOB_STEP_CONTINUE(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_STEP_CONTINUE And &H3)), size, 0)
                    iNo = 12
                    hdr(10) = CStr(iNo) & ",8.TOOL LOCK"
                    iNo = 11
                    data(10) = CStr(iNo) & "," & Hidarizume(LIST_JOB_TOOL_LOCKED(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_TOOL_LOCKED And &H1)), size, 0)
                Else
                    ' Later jobs append the same 11 values in the same order, so each job's column
                    ' lines up under the first job's.
                    data(0) = data(0) & Hidarizume(Jjobno(No).ToString, size, 0)
                    data(1) = data(1) & Hidarizume(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_JOB_NAME, size, 0)
                    data(2) = data(2) & Hidarizume(MdlHNRPrn.getVINNo(pro, SIdx, Jjobno2(No)), size, 0)
                    data(3) = data(3) & Hidarizume(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_START_WAIT_TIME.ToString, size, 0)
                    data(4) = data(4) & Hidarizume(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_JOB_END_TIME.ToString, size, 0)
                    data(5) = data(5) & Hidarizume(LIST_JOB_COUNT_END_METHOD(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_COUNT_METHOD And &H1)), size, 0)
                    data(6) = data(6) & Hidarizume(LIST_JOB_LINE_CONTROL_SELECT(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_LINE_CONTROL_SELECT And &H1)), size, 0)
                    data(7) = data(7) & Hidarizume(LIST_JOB_REPEAT_JOB(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_REPEAT_JOB And &H1)), size, 0)
                    data(8) = data(8) & Hidarizume(LIST_JOB_TOOL_LOOSING(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_TOOL_LOOSING And &H3)), size, 0)
                    data(9) = data(9) & Hidarizume(LIST_JOB_STEP_CONTINUE(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_STEP_CONTINUE And &H3)), size, 0)
                    data(10) = data(10) & Hidarizume(LIST_JOB_TOOL_LOCKED(CInt(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JOB01_TOOL_LOCKED And &H1)), size, 0)
                End If
                ' There are 30 steps, held in slots 11 through 40. A step with CH above 0 prints as
                ' "CH<ch>-<batch>CN", so CH 2 with batch 4 gives "CH2-4CN". Otherwise the column
                ' is left blank to keep later jobs aligned.
                For i = 0 To 29
                    If title = 0 Then
                        iNo = 12
                        hdr(11 + i) = CStr(iNo) & ",STEP " & (i + 1).ToString
                        iNo = 11
                        If pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JobStep(i).JOB01_STEP01_CH > 0 Then
                            data(11 + i) = CStr(iNo) & "," & Hidarizume("CH" & CStr(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JobStep(i).JOB01_STEP01_CH) & "-" & CStr(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JobStep(i).JOB01_STEP01_BATCH_SIZE) & "CN", size, 0)
                        Else
                            data(11 + i) = CStr(iNo) & "," & Hidarizume("", size, 0)
                        End If
                    Else
                        If pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JobStep(i).JOB01_STEP01_CH > 0 Then
                            data(11 + i) = data(11 + i) & Hidarizume("CH" & CStr(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JobStep(i).JOB01_STEP01_CH) & "-" & CStr(pro.Spindle(SIdx).JobPara.Job(Jjobno2(No)).JobStep(i).JOB01_STEP01_BATCH_SIZE) & "CN", size, 0)
                        Else
                            data(11 + i) = data(11 + i) & Hidarizume("", size, 0)
                        End If
                    End If
                Next

                ' Set after the first job's steps are built, so both the setting rows and the step
                ' rows switch to append mode for later jobs.
                title = 1

            End If

        Next

        ' Slots 0 to 10 are written as header/data pairs, then a separator, then the 30 step pairs.
        For i = 0 To 10
            sw.Write(hdr(i) & vbCrLf)
            sw.Write(data(i) & vbCrLf)
        Next

        ' A record 16 line separates the settings block from the step block.
        sw.Write("16, " & vbCrLf)

        For i = 0 To 29
            sw.Write(hdr(11 + i) & vbCrLf)
            sw.Write(data(11 + i) & vbCrLf)
        Next

        sw.Close()

        ' Always True on completion, since bRtn is never changed.
        PrintDataOutJobPara2 = bRtn
    End Function

End Module
