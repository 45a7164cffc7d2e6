' Compares socket tray setups and fieldbus I/O slot tables between two settings and records each
' difference as a verify entry for project index Pidx. It also reads PLC ladder timer values and
' joined ladder lines with a caller-held cursor, and loads the spindle's I/O assignments into the
' global input/output slot tables. Fieldbus data moves from a packed UInteger bitmap through
' CnvFieldbusIntToData into per-bit slot arrays. FieldbusCnvSpace then spreads multi-bit fields
' across their slots, and FieldbusVerify walks two such arrays in step and emits one entry per
' changed bit, byte or word through SetVerifyFieldbus.
Option Strict Off
Option Explicit On
Imports System.Data
Imports VB = Microsoft.VisualBasic

Partial Module MdlHNRCommon

#Region "構造体定義＆変数定義 -----------------------------------------------------------------------------------"

#End Region

#Region "FIELD BUS情報　構造体--------------------------------------------------------------------"

#End Region

    ''' <summary>
    ''' Records each field that differs between the two setups, passing the From value as the old
    ''' text and the To value as the new one. Codes 1–7 tell SetVerifySTrayParam which field
    ''' changed. Table fields pass their 1-based index as RepStr, and scalar fields pass "". For
    ''' example, a change in SocketName(4) produces RepStr "5" with code 5.
    ''' </summary>
    Private Sub CheckSTrayParam(ByVal ToParam As MdlHNRHeader.STR_SOCKET_TRAY_SETUP, ByVal FromParam As MdlHNRHeader.STR_SOCKET_TRAY_SETUP, ByVal Pidx As Integer)

        If ToParam.SocketTraySel <> FromParam.SocketTraySel Then SetVerifySTrayParam("", 1, CStr(FromParam.SocketTraySel), CStr(ToParam.SocketTraySel), Pidx)
        If ToParam.SocketNumber <> FromParam.SocketNumber Then SetVerifySTrayParam("", 2, CStr(FromParam.SocketNumber), CStr(ToParam.SocketNumber), Pidx)
        If ToParam.ModeSelect <> FromParam.ModeSelect Then SetVerifySTrayParam("", 3, CStr(FromParam.ModeSelect), CStr(ToParam.ModeSelect), Pidx)

        ' Fixed bounds: SocketPosSelTable, SocketName and ChannelTable must hold at least 24
        ' entries, and SocketTable at least 99.
        For i As Integer = 0 To 23
            If ToParam.SocketPosSelTable(i) <> FromParam.SocketPosSelTable(i) Then SetVerifySTrayParam((i + 1).ToString, 4, CStr(FromParam.SocketPosSelTable(i)), CStr(ToParam.SocketPosSelTable(i)), Pidx)
            If ToParam.SocketName(i) <> FromParam.SocketName(i) Then SetVerifySTrayParam((i + 1).ToString, 5, FromParam.SocketName(i), ToParam.SocketName(i), Pidx)
            If ToParam.ChannelTable(i) <> FromParam.ChannelTable(i) Then SetVerifySTrayParam((i + 1).ToString, 6, CStr(FromParam.ChannelTable(i)), CStr(ToParam.ChannelTable(i)), Pidx)
        Next i
        For i As Integer = 0 To 98
            If ToParam.SocketTable(i) <> FromParam.SocketTable(i) Then SetVerifySTrayParam((i + 1).ToString, 7, CStr(FromParam.SocketTable(i)), CStr(ToParam.SocketTable(i)), Pidx)
        Next i

    End Sub

    ''' <summary>
    ''' Appends one socket tray verify entry at slot gVerifycnt(Pidx) of gVerify(Pidx).gVerifyDt,
    ''' fills its fixed columns, then hands the item code and the old and new values to SetVerifyDt.
    ''' </summary>
    Public Sub SetVerifySTrayParam(ByVal RepStr As String, ByVal DbSearchNo As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)

        Dim db As ModelDataBase
        Dim ds As System.Data.DataSet

        ' Grows the array by one element when the count has reached its length. If the array is
        ' not allocated, GetLength throws, and the Catch starts over with a single element and a
        ' count of 0.
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try

        With gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            .Spd = 1.ToString
        End With

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        ' Takes the Kind label from database record 13 in the current language. If no row comes
        ' back, the English default set just below stays; ds must contain at least one table.
        db = ModelDataBase.GetInstance
        ds = db.selectVerifyData("Kind", 13, gLang)

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Socket Tray Parameter"
        If ds.Tables(0).Rows.Count > 0 Then gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(41)

        ' SetVerifyDt fills the remaining columns, keyed by the kind text and DbSearchNo.
        SetVerifyDt("Socket Tray Parameter", DbSearchNo, FromDt, ToDt, Pidx)

        ' The placeholder @RepStr@ in Set1 is replaced in the element at gVerifycnt(Pidx) - 1.
        ' That element is the one filled above only if SetVerifyDt has advanced the count by one.
        ' With an empty RepStr the placeholder stays as it is.
        If RepStr <> "" Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1 = gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1.Replace("@RepStr@", RepStr)
        End If

    End Sub

    ''' <summary>
    ''' Returns the timer value at the cursor and moves the cursor forward by one. Past the end it
    ''' returns "" and leaves the cursor unchanged.
    ''' </summary>
    Private Function GetPlcTimerString(ByVal PlcData As MdlHNRHeader.STR_PLCLADDER_DATA, ByRef nStartIndex As Integer) As String

        Dim wLine As String = ""
        If nStartIndex >= PlcData.PlcTimerSetVal.Length Then Return ""
        Dim sVal As String = PlcData.PlcTimerSetVal(nStartIndex)
        nStartIndex += 1
        Return sVal
    End Function
    ''' <summary>
    ''' Joins the non-empty ladder image elements from the cursor onward. Once an element ending in
    ''' "O" has been taken, a later element that begins a new line stops the scan. For example,
    ''' ["A-O", "B", "$C"] from 0 returns "A-OB" and leaves the cursor at 2. Empty elements are
    ''' skipped but still consumed.
    ''' </summary>
    Private Function GetPlcImageString(ByVal PlcData As MdlHNRHeader.STR_PLCLADDER_DATA, ByRef nStartIndex As Integer) As String

        Dim wLine As String = ""
        Dim nIndex As Integer = nStartIndex
        Dim nIsContinueLineExists As Integer = 0
        While nIndex < PlcData.PlcLadderImage.Count
            Dim eleValue As String = CType(PlcData.PlcLadderImage(nIndex), String)
            If eleValue <> "" Then
                If nIsContinueLineExists = 0 Then       '継続行の確認。
                    If eleValue.Substring(eleValue.Length - 1, 1) = "O" Then
                        nIsContinueLineExists = 1
                    End If
                Else
                    ' And binds tighter than Or, so the stop test is: starts with "$", or starts
                    ' with ">" and ends with "O".
                    If (eleValue.Substring(0, 1) = "$") Or (eleValue.Substring(0, 1) = ">") And (eleValue.Substring(eleValue.Length - 1, 1) = "O") Then           'コメント行と継続行の先頭は外す。
                        Exit While
                    End If
                End If
                wLine &= eleValue
            End If
            nIndex += 1
        End While
        ' The stopping element is not consumed, so the next call begins with it.
        nStartIndex = nIndex
        Return wLine
    End Function

    ''' <summary>
    ''' Spreads each multi-bit field across its slots, then marks fully unused 8- and 16-slot groups
    ''' as byte and word types. iCnt may grow to cover the last spread field.
    ''' </summary>
    Private Sub FieldbusCnvSpace(ByRef iCnt As Integer, ByRef tData() As MdlHNRHeader.STR_FIELD)

        Dim b As Boolean
        Dim iTmp As Integer

        Dim iBpos As Integer = 0
        Dim iIdx1 As Integer = 0
        Dim iIdx2 As Integer = 0

        Dim iSize As Integer
        Dim iAdrCnt As Integer

        iIdx2 = 0
        ' A type 4, 2 or 3 entry is copied into the next 7, 15 or 31 slots, and the walk continues
        ' after the block. For example, a type 2 entry at 0 fills slots 1–15, and the next entry
        ' checked is 16. There is no bounds check here, so tData must have room for the last
        ' block.
        While iIdx2 <= iCnt

            iSize = 0
            Select Case tData(iIdx2).iType
                Case 4 : iSize = 7          '8bit
                Case 2 : iSize = 15         '16bit
                Case 3 : iSize = 31         '32bit
                Case Else : iSize = 0
            End Select

            For iIdx1 = iIdx2 + 1 To iIdx2 + iSize
                tData(iIdx1) = tData(iIdx2)
            Next iIdx1

            ' After the For, iIdx1 is iIdx2 + iSize + 1, which is the next slot when iSize is 0 as
            ' well.
            iIdx2 = iIdx1
        End While

        ' Example: iCnt 10 with a type 3 entry at 0 ends with iIdx2 32, so iCnt becomes 32.
        If iIdx2 > iCnt Then iCnt = iIdx2

        iIdx2 = 0
        b = False
        ' An 8-slot group whose slots are all bSpace becomes type 1 with address, register and
        ' high byte cleared; bSpace itself stays True.
        For iIdx2 = 0 To iCnt Step 8
            b = False
            For iIdx1 = iIdx2 To iIdx2 + 7
                If iIdx1 > UBound(tData) Then Exit For
                If Not tData(iIdx1).bSpace Then b = True : Exit For
            Next iIdx1

            If b = False Then
                For iIdx1 = iIdx2 To iIdx2 + 7
                    If iIdx1 > UBound(tData) Then Exit For
                    tData(iIdx1).iType = 1
                    tData(iIdx1).lAdr = 0
                    tData(iIdx1).iReg = 0
                    tData(iIdx1).bHighByte = False
                Next iIdx1
            End If
        Next iIdx2

        ' The 16-slot pass runs afterwards, so an empty 16-slot group ends up as type 2,
        ' overriding the type 1 set above.
        For iIdx2 = 0 To iCnt Step 16
            b = False
            For iIdx1 = iIdx2 To iIdx2 + 15
                If iIdx1 > UBound(tData) Then Exit For
                If Not tData(iIdx1).bSpace Then b = True : Exit For
            Next iIdx1

            If b = False Then
                For iIdx1 = iIdx2 To iIdx2 + 15
                    If iIdx1 > UBound(tData) Then Exit For
                    tData(iIdx1).iType = 2
                    tData(iIdx1).lAdr = 0
                    tData(iIdx1).iReg = 0
                    tData(iIdx1).bHighByte = False
                Next iIdx1
            End If
        Next iIdx2

    End Sub
    ''' <summary>
    ''' Walks the old (tFrom) and new (tTo) slot arrays together and, for each position where either
    ''' side is used and its address, register or byte half differs, reports one entry through
    ''' SetVerifyFieldbus. iBpos counts 16-bit words and iRegCnt the bit inside the current word;
    ''' both advance by the width of the field just examined.
    ''' </summary>
    Private Sub FieldbusVerify(ByVal bIn As Boolean, ByVal iPIdx As Integer, ByVal iSpd As Integer, ByVal iCnt As Integer, ByRef tFrom() As MdlHNRHeader.STR_FIELD, ByRef tTo() As MdlHNRHeader.STR_FIELD, ByRef hd4() As String)

        Dim bCurrentWord As Boolean
        Dim bNextWord As Boolean
        Dim iRegCnt As Integer
        Dim iBpos As Integer
        Dim iBitCnt As Integer

        Dim iPosFrom As Integer
        Dim iPosTo As Integer
        Dim iWdCntFrom As Integer
        Dim strFrom As String
        Dim strTo As String
        Dim strTmp1 As String
        Dim iIdx As Integer
        Dim iIdx2 As Integer
        Dim iVfyCode As Integer

        Dim bTmp1 As Boolean
        Dim bTmp2 As Boolean
        Dim bTmpr2 As Boolean
        Dim bTmpr1 As Boolean

        Dim bAllTmp1 As Boolean
        Dim iAllTmp11 As Integer
        Dim iAllTmp12 As Integer
        Dim bAllTmpr1 As Boolean
        Dim iAllTmpr11 As Integer
        Dim iAllTmpr12 As Integer

        Dim bAllTmp2 As Boolean
        Dim iAllTmp21 As Integer
        Dim iAllTmp22 As Integer
        Dim bAllTmpr2 As Boolean
        Dim iAllTmpr21 As Integer
        Dim iAllTmpr22 As Integer

        Dim iTmp1 As Integer
        Dim iWork As Integer

        bCurrentWord = False
        bNextWord = False
        iRegCnt = 0
        iBpos = 0
        iIdx = 0
        ' Runs to iCnt + 1, and the step checks below read up to the widest field span past iIdx,
        ' so both arrays need that much room.
        While iIdx <= (iCnt + 1)
            bTmpr1 = False
            bTmpr2 = False
            If (tTo(iIdx).bSpace = False) Or (tFrom(iIdx).bSpace = False) Then
                If (tTo(iIdx).lAdr <> tFrom(iIdx).lAdr) Or (tTo(iIdx).iReg <> tFrom(iIdx).iReg) Or ((tTo(iIdx).iType = 4 Or tFrom(iIdx).iType = 1) And (tTo(iIdx).bHighByte <> tFrom(iIdx).bHighByte)) Then

                    ' Names come from the input or output lookup depending on bIn; a space side
                    ' gets "". The last argument is bTmpr1 for the To side and bTmpr2 for the From
                    ' side. These flags drive the 3WORD label, the 48-slot step and the code 8
                    ' below.
                    If bIn Then
                        bTmpr1 = False
                        bTmpr2 = False
                        If tFrom(iIdx).bSpace Then
                            strFrom = ""
                        Else
                            strFrom = GetFieldbusInName(tFrom(iIdx).iReg, tFrom(iIdx).lAdr, tFrom(iIdx).bHighByte, bTmpr2)
                        End If
                        If tTo(iIdx).bSpace Then
                            strTo = ""
                        Else
                            strTo = GetFieldbusInName(tTo(iIdx).iReg, tTo(iIdx).lAdr, tTo(iIdx).bHighByte, bTmpr1)
                        End If
                    Else
                        If tFrom(iIdx).bSpace Then
                            strFrom = ""
                        Else
                            strFrom = GetFieldbusOutName(tFrom(iIdx).iReg, tFrom(iIdx).lAdr, tFrom(iIdx).bHighByte, bTmpr2)
                        End If
                        If tTo(iIdx).bSpace Then
                            strTo = ""
                        Else
                            strTo = GetFieldbusOutName(tTo(iIdx).iReg, tTo(iIdx).lAdr, tTo(iIdx).bHighByte, bTmpr1)
                        End If
                    End If
                    strTmp1 = ""

                    ' Type 4 (byte) is treated as type 1 for choosing the report kind.
                    iWdCntFrom = IIf(tTo(iIdx).iType = 4, 1, tTo(iIdx).iType)
                    iPosFrom = IIf(tFrom(iIdx).iType = 4, 1, tFrom(iIdx).iType)


                    ' Takes the narrower of the two types, but if that narrower side is a space
                    ' and the code is 2 or more, the other side's type wins. Example: To type 2
                    ' space and From type 3 give code 3.
                    iVfyCode = IIf(iWdCntFrom < iPosFrom, iWdCntFrom, iPosFrom)
                    If iWdCntFrom < iPosFrom Then
                        If tTo(iIdx).bSpace And iVfyCode >= 2 Then
                            iVfyCode = iPosFrom
                        End If
                    Else
                        If tFrom(iIdx).bSpace And iVfyCode >= 2 Then
                            iVfyCode = iWdCntFrom
                        End If
                    End If
                    ' For a bit (code 0), the position reverses the bit order inside each byte.
                    ' Example: iBpos 2 and iRegCnt 3 give 36. If the whole 16-slot group holds
                    ' only bits or spaces on both sides, the order is reversed across the whole
                    ' word instead, giving 44.
                    If iVfyCode = 0 Then
                        bTmp1 = True
                        iAllTmp12 = (iIdx \ 16) * 16
                        iAllTmp11 = iAllTmp12 + 15
                        For iWork = iAllTmp12 To iAllTmp11
                            If ((tTo(iWork).iType <> 0) And (tTo(iWork).bSpace = False)) Or ((tFrom(iWork).iType <> 0) And (tFrom(iWork).bSpace = False)) Then
                                bTmp1 = False
                                Exit For
                            End If
                        Next iWork
                        If bTmp1 Then
                            iTmp1 = iBpos * 16 + (15 - iRegCnt)
                        Else
                            If iRegCnt < 8 Then
                                iTmp1 = iBpos * 16 + (7 - iRegCnt)
                            Else
                                iTmp1 = iBpos * 16 + 8 + (15 - iRegCnt)
                            End If
                        End If
                    ElseIf iVfyCode = 4 Or iVfyCode = 1 Then
                        iTmp1 = iBpos * 16 + iRegCnt
                    ElseIf iVfyCode = 2 Then
                        iTmp1 = iBpos * 16
                    ElseIf iVfyCode = 3 Then
                        iTmp1 = iBpos * 16
                    Else
                        iTmp1 = iBpos * 16 + iRegCnt
                    End If
                    ' The byte label follows the same rule: a word made only of bits swaps hd4(0)
                    ' and hd4(1) relative to a mixed word.
                    If iVfyCode = 0 Then
                        bTmp2 = True
                        iAllTmp22 = (iIdx \ 16) * 16
                        iAllTmp21 = iAllTmp22 + 15
                        For iWork = iAllTmp22 To iAllTmp21
                            If ((tTo(iWork).iType <> 0) And (tTo(iWork).bSpace = False)) Or ((tFrom(iWork).iType <> 0) And (tFrom(iWork).bSpace = False)) Then
                                bTmp2 = False
                                Exit For
                            End If
                        Next iWork
                        If bTmp2 Then
                            strTmp1 = IIf(iRegCnt > 7, hd4(0), hd4(1)) & " - Bit" & CStr(iRegCnt Mod 8)
                        Else
                            strTmp1 = IIf(iRegCnt < 8, hd4(0), hd4(1)) & " - Bit" & CStr(iRegCnt Mod 8)
                        End If
                    ElseIf iVfyCode = 4 Or iVfyCode = 1 Then
                        strTmp1 = IIf(iRegCnt < 8, hd4(0), hd4(1))
                    ElseIf iVfyCode = 2 Then
                        ' A word becomes "3WORD" when both flags are set. It also does when one
                        ' side's flag is set without the matching flag from the previous slot and
                        ' the other side's whole 16-slot group is space.
                        strTmp1 = "WORD"
                        iAllTmpr12 = (iIdx \ 16) * 16
                        iAllTmpr11 = iAllTmpr12 + 15
                        bAllTmpr2 = False
                        If bTmpr1 And bTmpr2 Then
                            strTmp1 = "3WORD"
                        ElseIf bTmpr1 And bNextWord = False Then
                            For iWork = iAllTmpr12 To iAllTmpr11
                                If tFrom(iWork).bSpace = False Then
                                    bAllTmpr2 = True
                                    Exit For
                                End If
                            Next iWork
                            If bAllTmpr2 = False Then strTmp1 = "3WORD"
                        ElseIf bTmpr2 And bCurrentWord = False Then
                            For iWork = iAllTmpr12 To iAllTmpr11
                                If tTo(iWork).bSpace = False Then
                                    bAllTmpr2 = True
                                    Exit For
                                End If
                            Next iWork
                            If bAllTmpr2 = False Then strTmp1 = "3WORD"
                        Else
                            strTmp1 = "WORD"
                        End If
                    ElseIf iVfyCode = 3 Then
                        strTmp1 = "LWORD"
                    Else
                        strTmp1 = IIf(iRegCnt < 8, hd4(0), hd4(1)) & " - Bit" & CStr(iRegCnt Mod 8)
                    End If
                    ' Raw types are used for the sort key, with 0 for a space side; a set flag
                    ' forces both to 8.
                    iWdCntFrom = IIf(tTo(iIdx).bSpace, 0, tTo(iIdx).iType)
                    iPosFrom = IIf(tFrom(iIdx).bSpace, 0, tFrom(iIdx).iType)

                    If bTmpr1 Or bTmpr2 Then iWdCntFrom = 8 : iPosFrom = 8

                    ' The sort key is the position times 10 plus the larger type. Example: a word
                    ' change at iBpos 1 with both sides type 2 gives 16 * 10 + 2 = 162.
                    SetVerifyFieldbus(iSpd, iTmp1 * 10 + IIf(iWdCntFrom > iPosFrom, iWdCntFrom, iPosFrom), IIf(bIn, "IN-Word", "OUT-Word") & iBpos.ToString, strTmp1, strFrom, strTo, iPIdx)
                End If
                ' Remembers the flags of the last used slot; they are False when that slot had no
                ' difference.
                bNextWord = bTmpr1
                bCurrentWord = bTmpr2
            End If

            Dim iTmp3 As Integer
            Dim iTmp2 As Integer
            iTmp3 = 0
            iTmp2 = 0
            ' Width of each side in slots: 1 for a bit, 8 for a byte, 16 for a word (48 with its
            ' flag set), and 32 for type 3.
            Select Case tTo(iIdx).iType
                Case 0 : iTmp2 = 1
                Case 1, 4 : iTmp2 = 8
                Case 2 : If bTmpr1 Then iTmp2 = 48 Else iTmp2 = 16
                Case 3 : iTmp2 = 32
            End Select
            Select Case tFrom(iIdx).iType
                Case 0 : iTmp3 = 1
                Case 1, 4 : iTmp3 = 8
                Case 2 : If bTmpr2 Then iTmp3 = 48 Else iTmp3 = 16
                Case 3 : iTmp3 = 32
            End Select

            ' bTmp1 or bTmp2 stays True when every slot of that side within the wider span is a
            ' space.
            bTmp1 = True
            bTmp2 = True
            For iIdx2 = iIdx To iIdx + IIf(iTmp2 > iTmp3, iTmp2, iTmp3) - 1
                If iIdx2 > UBound(tTo) Then Exit For
                If tTo(iIdx2).bSpace = False Then bTmp1 = False : Exit For
            Next iIdx2
            For iIdx2 = iIdx To iIdx + IIf(iTmp2 > iTmp3, iTmp2, iTmp3) - 1
                If iIdx2 > UBound(tFrom) Then Exit For
                If tFrom(iIdx2).bSpace = False Then bTmp2 = False : Exit For
            Next iIdx2
            ' The step is the narrower width. If the narrower side is a space across the wider
            ' span and the step is at least 16, the wider width is used, so a 32-bit field against
            ' empty slots is passed in one step.
            iBitCnt = IIf(iTmp2 < iTmp3, iTmp2, iTmp3)
            If iTmp2 > iTmp3 Then
                If bTmp2 And (iBitCnt >= 16) Then iBitCnt = iTmp2
            Else
                If bTmp1 And (iBitCnt >= 16) Then iBitCnt = iTmp3
            End If
            ' A step over 16 is cut back to 16 when the two sides differ in flag, register or
            ' address at any byte boundary inside the span, so the remaining words are compared
            ' separately.
            If (iBitCnt > 16) And (bTmp1 = False) And (bTmp2 = False) Then
                For iIdx2 = iIdx To iIdx + IIf(iTmp2 > iTmp3, iTmp2, iTmp3) - 1 Step 8
                    If (tTo(iIdx2).iFlag <> tFrom(iIdx2).iFlag) Or _
                       (tTo(iIdx2).iReg <> tFrom(iIdx2).iReg) Or _
                       (tTo(iIdx2).lAdr <> tFrom(iIdx2).lAdr) Then iBitCnt = 16 : Exit For
                Next iIdx2
            End If

            ' iRegCnt is reset to 0, not reduced modulo 16. Example: a 32-slot step from iRegCnt 0
            ' moves iBpos forward by 2.
            iIdx = iIdx + iBitCnt
            iRegCnt = iRegCnt + iBitCnt
            If iRegCnt > 15 Then
                iBpos = iBpos + iRegCnt \ 16
                iRegCnt = 0
            End If
        End While

    End Sub


    ''' <summary>
    ''' Maps the all-ones 8-bit and 16-bit values to 0; every other value, negative ones included,
    ''' is returned unchanged.
    ''' </summary>
    Public Function GetDownloadData(ByVal intVal As Integer) As Integer

        If intVal = 255 Or intVal = 65535 Then intVal = 0
        Return intVal

    End Function

    ''' <summary>
    ''' Rebuilds the global fieldbus slot tables for spindle SIdx. All six arrays are first reset to
    ''' unused. The 36 input and 34 output I/O assignment slots are then named and addressed, and
    ''' the four data and bit lists are read from the database. It always returns True.
    ''' </summary>
    Public Function LoadFieldBus(ByVal pro As MdlHNRHeader.STR_PROJECT, ByVal SIdx As Integer) As Boolean

        Dim i As Integer
        Dim iIdx As Integer
        Dim iRIdx As Integer
        Dim bRet As Boolean

        Dim iFieldBusItemCnt As Integer
        Dim iFieldBusItemCnt2 As Integer
        Dim lIOAssign() As Integer
        Dim lIOAssignView() As Integer


        For i = 0 To typInpGai.Length - 1
            typInpGai(i).iFlag = 0
            typInpGai(i).bSpace = True
            typInpGai(i).bHighByte = False
        Next i

        For i = 0 To typInpBit.Length - 1
            typInpBit(i).iFlag = 0
            typInpBit(i).bSpace = True
            typInpBit(i).bHighByte = False
        Next i

        ' Input data slots start with even indexes marked as the high byte; every other table
        ' starts with the low byte.
        For i = 0 To typInpData.Length - 1
            typInpData(i).iFlag = 0
            typInpData(i).bSpace = True
            typInpData(i).bHighByte = IIf(i Mod 2 = 0, True, False)
        Next i

        For i = 0 To typOutGai.Length - 1
            typOutGai(i).iFlag = 0
            typOutGai(i).bSpace = True
            typOutGai(i).bHighByte = False
        Next i

        For i = 0 To typOutBit.Length - 1
            typOutBit(i).iFlag = 0
            typOutBit(i).bSpace = True
            typOutBit(i).bHighByte = False
        Next i

        For i = 0 To typOutData.Length - 1
            typOutData(i).iFlag = 0
            typOutData(i).bSpace = True
            typOutData(i).bHighByte = False
        Next i

        ' Entries are preset to -1; lIOAssign(36) and lIOAssignView(34) are never filled or read
        ' below.
        ReDim lIOAssign(36)
        ReDim lIOAssignView(34)

        For i = 0 To UBound(lIOAssign)
            lIOAssign(i) = -1
        Next i
        For i = 0 To UBound(lIOAssignView)
            lIOAssignView(i) = -1
        Next i

        'INPUT
        For i = 0 To 15
            lIOAssign(i) = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_CNTIN01(i)
        Next i
        For i = 0 To 3
            lIOAssign(16 + i) = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_EXIN01(i)
        Next i
        For i = 0 To 15
            lIOAssign(20 + i) = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_RMIN01(i)
        Next i

        ' A nonzero assignment takes its virtual signal name, otherwise the first ghd_VIO_IN name.
        ' Addresses are 0–15 for the 16 CNTIN, 32–35 for the 4 EXIN and 48–63 for the 16 RMIN
        ' entries; for example, slot 20 gets address 48.
        For i = 0 To 35
            If lIOAssign(i) <> 0 Then
                typInpGai(i).sName = GetVirtualSignalName(0, lIOAssign(i))
            Else
                typInpGai(i).sName = ghd_VIO_IN(0)
            End If

            If i < 16 Then
                typInpGai(i).lAdr = i
            ElseIf i >= 16 And i < 20 Then
                typInpGai(i).lAdr = 32 + i - 16
            ElseIf i >= 20 And i < 36 Then
                typInpGai(i).lAdr = 48 + i - 20
            End If
            typInpGai(i).iReg = 1
            typInpGai(i).bSpace = False
        Next i

        'OUTPUT
        For i = 0 To 15
            ' Outputs get default names first (OUT01…, RELAY OUT01…, REMOTE OUT01…), so an
            ' unassigned output keeps a readable name.
            lIOAssignView(i) = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_CNTOUT01(i)
            typOutGai(i).sName = "OUT" & (i + 1).ToString("D2")
        Next i
        iIdx = 0
        For i = 0 To 1
            iRIdx = 16 + i
            lIOAssignView(iRIdx) = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_RY01(i)
            typOutGai(iRIdx).sName = "RELAY OUT" & (i + 1).ToString("D2")
        Next i
        For i = 0 To 15
            iRIdx = 18 + i
            lIOAssignView(iRIdx) = pro.Spindle(SIdx).IOAssign.IO_ALLOCATION_RMOUT01(i)
            typOutGai(iRIdx).sName = "REMOTE OUT" & (i + 1).ToString("D2")
        Next i

        ' Only positive assignments replace the default name, unlike the inputs, which test for
        ' nonzero. iRIdx stays 0 and iIdx equals i, so addresses are 0–15, 32–33 and 48–63 with
        ' register 0.
        iIdx = 0 : iRIdx = 0
        For i = 0 To 33
            If lIOAssignView(i) > 0 Then
                typOutGai(iIdx).sName = GetVirtualSignalName(1, lIOAssignView(i))
            End If
            If i < 16 Then
                typOutGai(iIdx).lAdr = i + iRIdx
            ElseIf i >= 16 And i < 18 Then
                typOutGai(iIdx).lAdr = 32 + i - 16 + iRIdx
            ElseIf i >= 18 And i < 34 Then
                typOutGai(iIdx).lAdr = 48 + i - 18 + iRIdx
            End If
            typOutGai(iIdx).iReg = 0
            typOutGai(iIdx).bSpace = False
            iIdx = iIdx + 1
        Next i

        ' The data and bit tables are filled from the lists stored under these form keys.
        ReadFieldBusListDB("frmFieldbusIOAssign_DataList2", typInpData)
        ReadFieldBusListDB("frmFieldbusIOAssign_DataList_InpBit", typInpBit)
        ReadFieldBusListDB("frmFieldbusIOAssign_DataList_OutData", typOutData)
        ReadFieldBusListDB("frmFieldbusIOAssign_DataList_OutBit", typOutBit)

        bRet = True

        LoadFieldBus = bRet

    End Function

#Region "フィールドバス対応 ---------------------------------------------------------------------------------"

    ''' <summary>
    ''' Decodes the packed bitmap into slot records, writing only the head slot of each field. The
    ''' rest of its span keeps the cleared values; FieldbusCnvSpace is the routine here that copies
    ''' a type 2, 3 or 4 head across its span. j indexes uBitmap and iReg indexes tData, and both
    ''' advance by the field width.
    ''' </summary>
    Public Sub CnvFieldbusIntToData(ByVal uBitmap() As UInteger, ByRef tData() As MdlHNRHeader.STR_FIELD)

        Dim uBit As UInteger
        Dim iAdr As Integer
        Dim iOfs As Integer
        Dim iCat As Integer
        Dim iByCnt As Integer
        Dim iReg As Integer
        Dim bHigh As Boolean
        Dim i As Integer
        Dim j As Integer

        uBit = 0
        iAdr = 0
        iOfs = 0
        iCat = 0
        iReg = 0
        bHigh = False

        ' tData must hold at least 1009 elements.
        For i = 0 To 1008
            tData(i).bSpace = True
            tData(i).bHighByte = False
            tData(i).iFlag = 0
            tData(i).iReg = 0
            tData(i).iType = 0
            tData(i).lAdr = 0
        Next i

        j = 0
        ' Bit layout of each word: 28–31 category, 24–27 register, 23 high-byte flag, 16–22 byte
        ' count (category 4), 0–15 address. The value &H80000000 marks an empty slot.
        Do
            uBit = uBitmap(j)
            If uBit <> &H80000000UI Then
                iAdr = (uBit And &H7F0000UI) >> 16
                bHigh = If((uBit And &H800000UI) = &H0, False, True)

                iCat = (uBit >> 28) And &HFUI

                ' Category 4 expands into iAdr consecutive bytes of 8 slots each, with alternating
                ' byte halves. Starting high from address A gives (A high), (A low), (A+1 high),
                ' (A+1 low). Starting low gives (A low), (A+1 high), (A+1 low), (A+2 high).
                If iCat = 4 Then
                    iOfs = 0
                    For i = 0 To iAdr - 1
                        tData(iReg).iType = iCat
                        tData(iReg).iReg = (uBit >> 24) And &HFUI
                        tData(iReg).lAdr = (uBit And &HFFFFUI) + iOfs

                        If bHigh Then
                            If i Mod 2 = 1 Then iOfs = iOfs + 1 'HIGHの時は奇数の時、+1
                        Else
                            If i Mod 2 = 0 Then iOfs = iOfs + 1 'LOWの時は偶数の時、+1
                        End If

                        tData(iReg).bHighByte = If(i Mod 2 = 0, bHigh, Not bHigh)
                        tData(iReg).bSpace = False
                        iReg = iReg + 8
                        j = j + 8
                    Next i
                    ' A category 4 word with a zero count still moves j forward by one, but iReg
                    ' stays where it is.
                    If iAdr < 1 Then
                        j = j + 1
                    End If
                Else
                    tData(iReg).iType = iCat
                    tData(iReg).iReg = (uBit >> 24) And &HFUI
                    tData(iReg).lAdr = uBit And &HFFFFUI
                    tData(iReg).bSpace = False
                End If

                ' Single fields advance by 1, 8, 16 or 32 slots for categories 0, 1, 2 and 3.
                ' Category 4 has already advanced inside its loop.
                Select Case iCat
                    Case 0 : iReg = iReg + 1 : j = j + 1
                    Case 1 : iReg = iReg + 8 : j = j + 8
                    Case 3 : iReg = iReg + 32 : j = j + 32
                    Case 2 : iReg = iReg + 16 : j = j + 16
                End Select
            Else
                ' An empty marker consumes one bitmap word and leaves one slot as a space.
                iReg = iReg + 1 : j = j + 1
            End If
        Loop While iReg <= 1007 AndAlso j < 1008

    End Sub

#End Region

End Module
