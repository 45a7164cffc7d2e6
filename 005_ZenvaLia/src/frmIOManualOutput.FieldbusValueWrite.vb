' Moves values between this form's fieldbus grids and a field bus device. Pending edits are
' encoded by data type and written out, then the input monitor is read back and redisplayed. Raw
' output and input buffers are unpacked into per-entry values. BitmapWriteData is the shared table
' that links each mapping entry to its grid cell and, for char strings, to its full text;
' blnChangeFlag and strChangeData hold pending edits under the same index. The Set helpers are
' reached through SetValue, which dispatches on the low three bits of DataType and advances two
' ByRef cursors, one into the table and one into the input buffer, so successive calls walk both
' in step.
Imports Jalvivia2K.frmCtlIN.PLC
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Jalvivia2K.BitArray
Imports Hnr2K.mbFieldBus
Imports ModbusUtility.Utility

Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    'JALVIVIA_09 Start
    'JALVIVIA_09 End

    'JALVIVIA_88 Start
    'JALVIVIA_88 End

    'JALVIVIA_09
    'JALVIVIA_03
    'JALVIVIA_80
    Private jalviviaFieldbus As Hnr2K.mbFieldBus
    '------------------------------------------------
    '   定数定義
    '------------------------------------------------

    Private Structure STR_BITMAPWRITEDATA
        ''' <summary>
        ''' Entry whose type, register, byte count and address are copied field by field into new
        ''' entities when writing.
        ''' </summary>
        Dim BitmapData As Hnr2K.mbFieldBus.FieldbusBitMapEntity
        Dim iCol As Integer
        Dim iRow As Integer
        ''' <summary>
        ''' Full character text of a char-string entry as last unpacked by SetChar; edits are
        ''' spliced into it before being sent.
        ''' </summary>
        Dim strCharAll As String

        ''' <summary>
        ''' Resets an entry: a fresh entity, -1 for both grid coordinates (outside any valid
        ''' zero-based cell index), and empty text.
        ''' </summary>
        Sub Init() 'JALVIVIA_90
            BitmapData = New Hnr2K.mbFieldBus.FieldbusBitMapEntity
            iCol = -1
            iRow = -1
            strCharAll = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Zero-based tab page indexes of the form; the member names are used as they stand.
    ''' </summary>
    Private Enum enmTabpages As Integer
        ExtIo = 0
        InIo = 1
        VIN = 2
        FieldbusIn = 3
        FieldbudOut = 4
    End Enum

    '*********************************************************************************
    '	[機能]	フィールドバス入力モードシート再表示
    '	[引数]	bNodisp
    '	[戻値]	なし
    '	[機能説明]	
    '	[備考]	
    '*********************************************************************************
    Private Sub FieldbusINWriteAndDisp(ByVal bNodisp As Boolean) 'JALVIVIA_90
        Dim cnt As Integer

        Dim ret As Integer

        Dim intInputLength As Integer

        ' Pending edits are written only while startOn is False; the read-back below runs in
        ' either case.
        If startOn = False Then
            Dim blnWriteCheck As Boolean = False
            Dim buff As New ArrayList
            ' sendBuff is created once per call and never emptied, so each WriteValue sends every
            ' entity added in earlier passes of this loop as well.
            Dim sendBuff As New ArrayList
            Dim EntityOut1 As Hnr2K.mbFieldBus.FieldbusBitMapEntity
            Dim EntityOut2 As Hnr2K.mbFieldBus.FieldbusBitMapEntity
            Dim EntityOut3 As Hnr2K.mbFieldBus.FieldbusBitMapEntity
            ' cnt indexes blnChangeFlag, BitmapWriteData and strChangeData alike.
            For cnt = 0 To blnChangeFlag.Length - 1
                If blnChangeFlag(cnt) = True Then
                    ' When CheckDateTypeAddr accepts the register type and address, this entry and
                    ' the two after it go out together as three 16-bit values, so cnt+2 must lie
                    ' inside both arrays.
                    If (CheckDateTypeAddr(BitmapWriteData(cnt).BitmapData.RegisterType, BitmapWriteData(cnt).BitmapData.Address) = True) Then 'JALVIVIA_92
                        EntityOut1 = New Hnr2K.mbFieldBus.FieldbusBitMapEntity
                        EntityOut2 = New Hnr2K.mbFieldBus.FieldbusBitMapEntity
                        EntityOut3 = New Hnr2K.mbFieldBus.FieldbusBitMapEntity
                        EntityOut1.DataType = BitmapWriteData(cnt).BitmapData.DataType
                        EntityOut1.RegisterType = BitmapWriteData(cnt).BitmapData.RegisterType
                        EntityOut1.ByteNum = BitmapWriteData(cnt).BitmapData.ByteNum
                        EntityOut1.Address = BitmapWriteData(cnt).BitmapData.Address
                        ' Convert.ToUInt16 throws on empty or non-numeric text and on values above
                        ' 65535.
                        EntityOut1.Value = Convert.ToUInt16(strChangeData(cnt))
                        sendBuff.Add(EntityOut1)

                        EntityOut2.DataType = BitmapWriteData(cnt + 1).BitmapData.DataType
                        EntityOut2.RegisterType = BitmapWriteData(cnt + 1).BitmapData.RegisterType
                        EntityOut2.ByteNum = BitmapWriteData(cnt + 1).BitmapData.ByteNum
                        EntityOut2.Address = BitmapWriteData(cnt + 1).BitmapData.Address
                        EntityOut2.Value = Convert.ToUInt16(strChangeData(cnt + 1))
                        sendBuff.Add(EntityOut2)

                        EntityOut3.DataType = BitmapWriteData(cnt + 2).BitmapData.DataType
                        EntityOut3.RegisterType = BitmapWriteData(cnt + 2).BitmapData.RegisterType
                        EntityOut3.ByteNum = BitmapWriteData(cnt + 2).BitmapData.ByteNum
                        EntityOut3.Address = BitmapWriteData(cnt + 2).BitmapData.Address
                        EntityOut3.Value = Convert.ToUInt16(strChangeData(cnt + 2))
                        sendBuff.Add(EntityOut3)

                        ' Empty the pending text of all three entries so it is not converted
                        ' again.
                        strChangeData(cnt) = ""
                        strChangeData(cnt + 1) = ""
                        strChangeData(cnt + 2) = ""
                    Else
                        'JALVIVIA_90
                        Dim EntityOut As New Hnr2K.mbFieldBus.FieldbusBitMapEntity
                        EntityOut.DataType = BitmapWriteData(cnt).BitmapData.DataType
                        EntityOut.RegisterType = BitmapWriteData(cnt).BitmapData.RegisterType
                        EntityOut.ByteNum = BitmapWriteData(cnt).BitmapData.ByteNum
                        EntityOut.Address = BitmapWriteData(cnt).BitmapData.Address
                        ' Stored value is only a starting point; the type branches below replace
                        ' it.
                        EntityOut.Value = BitmapWriteData(cnt).BitmapData.Value
                        blnWriteCheck = True
                        ' Char string: the edited text is spliced into the entry's full text, and
                        ' ByteNum is adjusted before sending.
                        If (EntityOut.DataType = 4) Then
                            Dim intPos As Integer = 0
                            Dim byteNum As Integer
                            byteNum = EntityOut.ByteNum
                            ' intPos is the 1-based place in strCharAll where the edit begins: 1
                            ' when the string starts in a high byte, otherwise 2, skipping the
                            ' leading byte.
                            If (byteNum And BYTE_NUM_HI_BIT) = BYTE_NUM_HI_BIT Then
                                'start from hi byte
                                intPos = 1
                            Else
                                'start from low byte
                                intPos = 2
                            End If
                            ' When the string starts in a high byte and ByteNum is odd, ByteNum is
                            ' raised by one. Otherwise it gains a padding byte plus &H80, e.g. 3
                            ' becomes 3+1+&H80 = &H84 and 4 becomes 4+2+&H80 = &H86.
                            If (byteNum And BYTE_NUM_HI_BIT) = BYTE_NUM_HI_BIT Then
                                'start from hi byte
                                If ((byteNum Mod 2) = 1) Then
                                    EntityOut.ByteNum += 1
                                End If
                            Else
                                'start from low byte
                                If ((byteNum Mod 2) = 1) Then
                                    EntityOut.ByteNum += (1 + &H80)
                                Else
                                    EntityOut.ByteNum += (2 + &H80)
                                End If
                            End If
                            ' The Mid statement overwrites in place and never lengthens
                            ' strCharAll, so text longer than the masked original count is cut
                            ' off; it uses byteNum from before the adjustment above.
                            Mid(BitmapWriteData(cnt).strCharAll, intPos, byteNum And (BYTE_NUM_HEX)) = strChangeData(cnt)
                            EntityOut.Value = BitmapWriteData(cnt).strCharAll
                        ElseIf EntityOut.DataType = 0 Then
                            ' Type 0 is sent as a Byte, so the text must be 0 to 255.
                            EntityOut.Value = Convert.ToByte(strChangeData(cnt))
                        ElseIf EntityOut.DataType = 3 Then
                            ' Long: entry cnt holds the high word and cnt+1 the low word, e.g. "1"
                            ' and "2" give 1*&H10000+2 = 65538.
                            EntityOut.Value = Convert.ToUInt32(strChangeData(cnt)) * &H10000 + Convert.ToUInt32(strChangeData(cnt + 1))
                        Else
                            ' All other types are sent as one UInt16.
                            EntityOut.Value = Convert.ToUInt16(strChangeData(cnt))
                        End If
                        sendBuff.Add(EntityOut)
                    End If 'JALVIVIA_92

                    'End of JALVIVIA_77

                    blnChangeFlag(cnt) = False
                    strChangeData(cnt) = ""

                    ' PortError's result replaces ret, and only 1 counts as success.
                    ret = hnrFieldbus.WriteValue(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, sendBuff)
                    ret = PortError(ret, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name) 'JALVIVIA_SOP_01

                    ' On failure, clear timerFlag and return without reading inputs.
                    If ret <> 1 Then
                        timerFlag = False
                        Exit Sub
                    End If

                End If
            Next

        End If


        ' Read back the configured input byte length. A Nothing result is mapped to 0 and a real
        ' one to 1, so PortError gets the same kind of code as after a write.
        intInputLength = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH
        m_resultInputArr = hnrFieldbus.ReadInpMonitor(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, intInputLength) 'JALVIVIA_90

        If m_resultInputArr Is Nothing = False Then
            ret = 1
        Else
            ret = 0
        End If
        ret = PortError(ret, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)

        If ret <> 1 Then 'JALVIVIA_SOP_01
            timerFlag = False
        Else
            ' bNodisp lets a caller refresh m_resultInputArr without redrawing the grid.
            If bNodisp = False Then
                Call fieldbusInDisp(hnrFieldbus)
            End If

        End If

        ' startOn is reset only when no step has cleared timerFlag.
        If timerFlag = True Then
            startOn = False
        End If
    End Sub

    ''' <summary>
    ''' Unpacks one output entry from m_resultOutputArr starting at intOutBufIdx and moves the index
    ''' past the words used, so repeated calls walk the buffer entry by entry.
    ''' </summary>
    Private Sub EditFieldbusOutValue(ByRef intOutBufIdx As Integer, ByRef fieldbusOutBitmap As Hnr2K.mbFieldBus.FieldbusBitMapEntity) 'JALVIVIA_90
        ' Types 0, 1 and 2 each take one whole word unchanged.
        If fieldbusOutBitmap.DataType = 0 Then
            fieldbusOutBitmap.Value = m_resultOutputArr(intOutBufIdx)
            intOutBufIdx += 1
        ElseIf fieldbusOutBitmap.DataType = 1 Then
            fieldbusOutBitmap.Value = m_resultOutputArr(intOutBufIdx)
            intOutBufIdx += 1
        ElseIf fieldbusOutBitmap.DataType = 2 Then
            fieldbusOutBitmap.Value = m_resultOutputArr(intOutBufIdx)
            intOutBufIdx += 1
        ElseIf fieldbusOutBitmap.DataType = 3 Then
            'Long Write
            Dim LongHi As UInt32 = m_resultOutputArr(intOutBufIdx)
            Dim LongLo As UInt32 = m_resultOutputArr(intOutBufIdx + 1)
            ' High word goes in the upper 16 bits, e.g. hi &H1 and lo &H2 give &H10002 = 65538.
            fieldbusOutBitmap.Value = ((LongHi << 16) And 4294901760) + LongLo
            intOutBufIdx += 2
        ElseIf fieldbusOutBitmap.DataType = 4 Then
            'Char String Write
            Dim i As Integer
            Dim wordBuffSize As Integer
            ' Character count comes from the masked ByteNum; the hi bit tells whether the first
            ' character sits in the high byte of the first word.
            Dim charSize As Integer = fieldbusOutBitmap.ByteNum And BYTE_NUM_HEX
            Dim hiByte As Integer
            Dim lowByte As Integer
            If ((fieldbusOutBitmap.ByteNum And BYTE_NUM_HI_BIT) = BYTE_NUM_HI_BIT) Then
                'start from hi byte
                wordBuffSize = (charSize + 1) \ 2
                i = 0
            Else
                'start from low byte
                wordBuffSize = (charSize + 2) \ 2
                i = 1
            End If
            Dim outString As String = ""
            For j As Integer = 0 To wordBuffSize - 1
                ' Each word yields its high byte, then its low byte, as characters.
                hiByte = (m_resultOutputArr(intOutBufIdx + j) >> 8) And 255
                lowByte = (m_resultOutputArr(intOutBufIdx + j) And 255)
                outString = outString & Chr(hiByte) & Chr(lowByte)
            Next
            Dim tmpStr As String = outString.Substring(i, charSize)
            fieldbusOutBitmap.Value = tmpStr
            intOutBufIdx += wordBuffSize

        Else
            ' Unknown types read as 0 and consume one word.
            fieldbusOutBitmap.Value = 0
            intOutBufIdx += 1
        End If
    End Sub

    ''' <summary>
    ''' Spreads the 8 bits of one buffer element over consecutive entries, most significant first,
    ''' e.g. &amp;HA0 gives 1,0,1,0,0,0,0,0. Entries whose DataType is not 0 keep their value but
    ''' still use up a bit.
    ''' </summary>
    Private Sub SetBit(ByRef iIdx As Integer, _
                        ByRef iAry As Integer, _
                        ByVal uBuff() As System.UInt32)
        Dim cd As UInt16 = CType(uBuff(iAry), UInt16)
        Dim ck As UInt16 = &H80
        Dim i As Integer
        For i = 0 To 7
            If BitmapWriteData(iIdx).BitmapData.DataType = 0 Then
                BitmapWriteData(iIdx).BitmapData.Value = IIf((cd And ck) = 0, 0, 1)
            End If
            iIdx += 1
            ck = CType(ck >> 1, UInt16)
            ' Stops early once iIdx passes the last index of hnrFieldbus.InpMapList, so a partly
            ' used final byte is not read past the map.
            If hnrFieldbus.InpMapList.Count - 1 < iIdx Then
                Exit For
            End If
        Next
        ' The buffer cursor moves one element however many bits were taken.
        iAry += 1
    End Sub

    Private Sub SetByte(ByRef iIdx As Integer, _
                        ByRef iAry As Integer, _
                        ByVal uBuff() As System.UInt32)
        ' One element per entry, stored unchanged.
        BitmapWriteData(iIdx).BitmapData.Value = uBuff(iAry)
        iIdx += 1
        iAry += 1
    End Sub

    Private Sub SetWord(ByRef iIdx As Integer, _
                        ByRef iAry As Integer, _
                        ByVal uBuff() As System.UInt32)
        ' Two elements, big-endian: &H12 and &H34 give &H1234.
        BitmapWriteData(iIdx).BitmapData.Value = (uBuff(iAry) << 8) + uBuff(iAry + 1)
        iIdx += 1
        iAry += 2
    End Sub

    Private Sub SetLong(ByRef iIdx As Integer, _
                        ByRef iAry As Integer, _
                        ByVal uBuff() As System.UInt32)
        ' Four elements, most significant first: 1,2,3,4 give &H01020304.
        BitmapWriteData(iIdx).BitmapData.Value = CType(((uBuff(iAry) << 24) + (uBuff(iAry + 1) << 16) + (uBuff(iAry + 2) << 8) + uBuff(iAry + 3)), UInt32)
        iIdx += 1
        iAry += 4
    End Sub

    Private Sub SetChar(ByRef iIdx As Integer, _
                        ByRef iAry As Integer, _
                        ByVal uBuff() As System.UInt32)
        Dim j As Integer
        ' One buffer element per character, byteNum elements in all.
        Dim byteNum As Integer = BitmapWriteData(iIdx).BitmapData.ByteNum And (BYTE_NUM_HEX)
        Dim strChr32 As String = ""
        For j = iAry To iAry + (byteNum - 1)
            strChr32 = strChr32 & Chr(uBuff(j))
        Next
        ' Kept so that later edits in FieldbusINWriteAndDisp can be spliced into this text.
        BitmapWriteData(iIdx).strCharAll = strChr32

        BitmapWriteData(iIdx).BitmapData.Value = CType(strChr32.Substring(0, byteNum), String)
        iAry += byteNum
        iIdx += 1
    End Sub

    Private Sub SetValue(ByRef iIdx As Integer, _
                        ByRef iAry As Integer, _
                        ByVal uBuff() As System.UInt32)
        ' Both guards exit without moving either index. The second requires an element beyond
        ' iAry, so the last index of uBuff is never consumed here.
        If intInpByteArray Is Nothing = True Then Exit Sub
        If UBound(uBuff) <= iAry Then Exit Sub

        ' wkAdr packs DataType into the top 4 bits, RegisterType into the next 4, ByteNum into the
        ' next 8, and adds Address. Only bit 31 is tested below, and it is set when DataType has
        ' its &H8 bit.
        Dim wkAdr As UInt32 = CType(Convert.ToUInt32(BitmapWriteData(iIdx).BitmapData.DataType) << &H1C And &HF0000000, UInt32)
        wkAdr += Convert.ToUInt32(BitmapWriteData(iIdx).BitmapData.RegisterType) << &H18 And &HF000000
        wkAdr += Convert.ToUInt32(BitmapWriteData(iIdx).BitmapData.ByteNum) << &H10 And &HFF0000
        wkAdr += Convert.ToUInt32(BitmapWriteData(iIdx).BitmapData.Address)

        '*** Edit 2010/02/24
        '*** 水密チェック中で格納先がマッピングなしのアドレスの場合、
        '*** データを詰める(格納はしない)。
        Dim iTyp As Integer = BitmapWriteData(iIdx).BitmapData.DataType And &H7

        ' Example: DataType 9 sets bit 31 with iTyp 1, so one element is skipped and the entry is
        ' left unchanged. Types 3 and 4 in this case move neither index.
        If ((wkAdr And &H80000000UI) = &H80000000UI) And (iTyp <> 0) Then
            Select Case iTyp
                Case 1
                    iAry += 1
                    iIdx += 1
                Case 2
                    iAry += 2
                    iIdx += 1
                Case Else
            End Select
            Exit Sub
        End If
        '*** End Edit

        Select Case iTyp
            Case 0
                ' The helpers read intInpByteArray rather than uBuff; uBuff only feeds the bounds
                ' check above.
                Call SetBit(iIdx, iAry, intInpByteArray)
            Case 1
                Call SetByte(iIdx, iAry, intInpByteArray)
            Case 2
                Call SetWord(iIdx, iAry, intInpByteArray)
            Case 3
                Call SetLong(iIdx, iAry, intInpByteArray)
            Case 4
                Call SetChar(iIdx, iAry, intInpByteArray)
            Case Else
                BitmapWriteData(iIdx).BitmapData.Value = 0
                iAry += 1
                iIdx += 1
        End Select
    End Sub

    Private Sub EditFieldbusInValue(ByRef intInpBufIdx As Integer, ByRef intBitmapIdx As Integer)
        ' The bitmap index goes first because SetValue takes the table cursor before the buffer
        ' cursor.
        Call SetValue(intBitmapIdx, intInpBufIdx, intInpByteArray)

    End Sub

    ''' <summary>
    ''' Each Enter handler here activates the form that holds its grid when that grid gets focus.
    ''' </summary>
    Private Sub FpSpreadCtlIN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadCtlIN.Enter
        CType(FpSpreadCtlIN, Control).FindForm.Activate()
    End Sub

    Private Sub FpSpreadCtlOUT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadCtlOUT.Enter
        CType(FpSpreadCtlOUT, Control).FindForm.Activate()
    End Sub

    Private Sub FpSpreadFieldbusIN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadFieldbusIN.Enter
        CType(FpSpreadFieldbusIN, Control).FindForm.Activate()
    End Sub

    Private Sub FpSpreadFieldbusOUT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadFieldbusOUT.Enter
        CType(FpSpreadFieldbusOUT, Control).FindForm.Activate()
    End Sub

    Private Sub FpSpreadVIN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadVIN.Enter
        CType(FpSpreadVIN, Control).FindForm.Activate()
    End Sub

    Private Sub FpSpreadVirtualIN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadVirtualIN.Enter
        CType(FpSpreadVirtualIN, Control).FindForm.Activate()
    End Sub

    Private Sub FpSpreadVirtualOUT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadVirtualOUT.Enter
        CType(FpSpreadVirtualOUT, Control).FindForm.Activate()
    End Sub
End Class
