' Caches the controller's ID assignment table as IdAssignEntity records and writes it back through
' Modbus extended memory file 1. ReadIdAssign waits for COIL_WRITE_ID_AREA to clear. It then reads
' 1600 words from address 0 and, when area expansion is on, 6400 words from 53248, and decodes 100
' or 500 entries from pData. Callers edit entries through Item. WriteIdAssign encodes them back
' into pData, writes the same blocks and can then raise COIL_WRITE_ID_AREA. pID is set only by a
' successful read and ties a later write to that controller, while InitIdAssign clears the area on
' the device through a lock and clear coil handshake.
Imports Modbus

Public Class mbIdAssign
    Inherits mbStsCheck

    ''' <summary>
    ''' Cached entries, indexed from 0: entries 0 to 99 come from the base block and, with area
    ''' expansion, 100 to 499 come from the expanded block. It stays Nothing until ReadIdAssign
    ''' succeeds.
    ''' </summary>
    Private pArrIdAssign() As IdAssignEntity
    ''' <summary>
    ''' Controller id of the last successful ReadIdAssign; -1 means no read yet, which WriteIdAssign
    ''' rejects with -3.
    ''' </summary>
    Private pID As Integer = -1
    ''' <summary>
    ''' When True, reads and writes also cover the 6400-word block at 53248, and the table grows
    ''' from 100 to 500 entries.
    ''' </summary>
    Private _bAreaExpand As Boolean

    ''' <summary>
    ''' Text of the latest failure in ReadIdAssign or WriteIdAssign; those methods set it only on
    ''' failure and do not clear it on success.
    ''' </summary>
    Public LogMessage As String = ""

    ''' <summary>
    ''' One 16-word record: 13 words of Shift_JIS name bytes, high byte first, followed by three
    ''' integer words.
    ''' </summary>
    Public Class IdAssignEntity
        Public Property Id() As String
        Public Property Job() As Integer
        Public Property Channel() As Integer
        Public Property MultiChannel() As Integer

        ''' <summary>
        ''' Decodes record idx from reg. Indexes below 100 address the base block, and indexes of
        ''' 100 and above are rebased by 100 into the block at 53248.
        ''' </summary>
        Public Sub New(ByVal reg As modMbRegister, ByVal idx As Integer)
            Dim MF_CNT As Integer = 1 'modbus fileが一種類の時はひとつ下のように修正。number_modbus_file +1
            Dim sid As Integer
            Dim sjob As Integer
            Dim sch As Integer
            Dim smch As Integer
            Dim sm As Integer
            Dim se As Integer

            ' The stride se is always 16 words (smch - sm). So idx 5 reads name words 80 to 92 and
            ' integers 93 to 95, while idx 103 reads name words 53296 to 53308 and integers 53309
            ' to 53311.
            sm = IIf(idx < 100, 0, 53248)
            sid = IIf(idx < 100, 13, 53261)
            sjob = IIf(idx < 100, 14, 53262)
            sch = IIf(idx < 100, 15, 53263)
            smch = IIf(idx < 100, 16, 53264)
            If idx >= 100 Then idx -= 100
            se = idx * (smch - sm)

            Try
                Dim val As String
                Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                ' 27 slots hold the up to 26 bytes of 13 words; c counts how many were actually
                ' filled.
                Dim byteArray(26) As Byte
                Dim c As Integer = 0
                ' Scans each word's high byte, then its low byte, and stops at the first 0 or &HFF
                ' byte, so a terminator in a low byte still keeps that word's high byte.
                For i As Integer = 0 To 12
                    If reg.ExMF(MF_CNT, se + sm + i).HiByte = &HFFS Or reg.ExMF(MF_CNT, se + sm + i).HiByte = 0 Then
                        Exit For
                    Else
                        byteArray(i * 2) = reg.ExMF(MF_CNT, se + sm + i).HiByte
                        c += 1
                    End If
                    If reg.ExMF(MF_CNT, se + sm + i).LoByte = &HFFS Or reg.ExMF(MF_CNT, se + sm + i).LoByte = 0 Then
                        Exit For
                    Else
                        byteArray(i * 2 + 1) = reg.ExMF(MF_CNT, se + sm + i).LoByte
                        c += 1
                    End If
                Next
                ' Trims the array to the c bytes collected; when the very first byte is a
                ' terminator, c is 0, the array becomes empty and Id becomes an empty string.
                ReDim Preserve byteArray(c - 1)
                val = enc.GetString(byteArray)

                Me.Id = val
                ' The three integers at offsets 13, 14 and 15 go to Job, Channel and MultiChannel
                ' in that order, whatever the local variable names suggest.
                Me.Job = reg.ExMF(MF_CNT, se + sid).Value
                Me.Channel = reg.ExMF(MF_CNT, se + sjob).Value
                Me.MultiChannel = reg.ExMF(MF_CNT, se + sch).Value

            Catch ex As Exception
                ' Any failure while reading registers or decoding leaves an empty name and a zero
                ' Job and Channel instead of raising the exception.
                Me.Id = ""
                Me.Job = 0
                Me.Channel = 0
            End Try
        End Sub

        '逆転
        Friend Function SetRegister(ByVal reg As modMbRegister, ByVal idx As Integer) As Boolean
            ' Mirror of the constructor with the same address arithmetic, so an entity must be
            ' written back with the same idx it was read from.
            Dim MF_CNT As Integer = 1
            Dim sid As Integer
            Dim sjob As Integer
            Dim sch As Integer
            Dim smch As Integer
            Dim sm As Integer
            Dim se As Integer

            sm = IIf(idx < 100, 0, 53248)
            sid = IIf(idx < 100, 13, 53261)
            sjob = IIf(idx < 100, 14, 53262)
            sch = IIf(idx < 100, 15, 53263)
            smch = IIf(idx < 100, 16, 53264)
            If idx >= 100 Then idx -= 100
            se = idx * (smch - sm)

            Try
                Dim tmpArray() As Byte
                Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                ' Names longer than 26 encoded bytes are cut to their first 26 bytes.
                tmpArray = enc.GetBytes(Id)
                For i As Integer = 0 To 12
                    ' Zeroes each word before filling it, so bytes past the end of the name are 0,
                    ' which the constructor reads as the terminator. For a 3-byte name, word 0
                    ' holds bytes 1 and 2, word 1 holds byte 3 and a zero low byte, and words 2 to
                    ' 12 are 0.
                    reg.ExMF(MF_CNT, se + sm + i).Value = 0
                    If (i * 2) < tmpArray.Length Then
                        reg.ExMF(MF_CNT, se + sm + i).HiByte = tmpArray(i * 2)
                    End If
                    If (i * 2 + 1) < tmpArray.Length Then
                        reg.ExMF(MF_CNT, se + sm + i).LoByte = tmpArray(i * 2 + 1)
                    End If
                Next
                reg.ExMF(MF_CNT, se + sid).Value = Job
                reg.ExMF(MF_CNT, se + sjob).Value = Channel
                reg.ExMF(MF_CNT, se + sch).Value = MultiChannel

            Catch ex As Exception
                ' Returns False on any exception; WriteIdAssign stops at the first failing entry,
                ' before any register write.
                Return False
            End Try

            Return True
        End Function

    End Class


    ''' <summary>
    ''' bAreaExpand is fixed for the object's lifetime and decides whether the expanded block is
    ''' read and written; id is passed to the base class.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, ByVal bAreaExpand As Boolean, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
        Me._bAreaExpand = bAreaExpand
    End Sub

    ' Read IdAssign.
    Public Function ReadIdAssign(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Dim val As Integer
        Dim cnt As Integer
        Dim adr As Integer
        Dim readCnt As Integer
        Dim waitOn As Integer

        ' Read the state of D flash(determined cycle).
        waitOn = WaitCoilFlagOff(id, COIL_WRITE_ID_AREA)
        ' Proceeds only when the wait returns 1; otherwise it returns 0 and leaves the cache and
        ' pID unchanged.
        If waitOn <> 1 Then
            LogMessage = "While writing from a different. : " & "id=" & id.ToString
            Return ret
        End If

        ' Read IdAssign size. 
        cnt = 1600
        ' 1600 words is 100 records of 16 words each; a short read returns before anything is
        ' decoded.
        adr = 0
        readCnt = pMbHnr.ReadExtMemFileMulti(id, 1, adr, cnt)
        If readCnt <> cnt Then
            LogMessage = "Fails to ID Assign read. : " & "id=" & id.ToString
            Return ret
        End If
        ' Pick up an id area count.
        val = 100
        ' The expanded block adds 6400 / 16 = 400 records, for 500 entries indexed 0 to 499.
        If _bAreaExpand = True Then
            cnt = 6400
            adr = 53248
            readCnt = pMbHnr.ReadExtMemFileMulti(id, 1, adr, cnt)
            If readCnt <> cnt Then
                LogMessage = "Fails to ID Assign read. : " & "id=" & id.ToString
                Return ret
            End If
            val += 400
        End If


        ' The array is rebuilt on every successful read, so entities obtained earlier through Item
        ' are no longer part of the table.
        ReDim pArrIdAssign(0 To val - 1)
        For i As Integer = 0 To pArrIdAssign.Length - 1
            pArrIdAssign(i) = New IdAssignEntity(pData, i)
        Next
        ' pID is set only after both reads and the decoding succeed, and this is what lets
        ' WriteIdAssign run.
        pID = id
        ret = OK

        Return ret

    End Function

    ''' <summary>
    ''' Accessor indexed from 1: Item(1) is entry 0. It needs a prior successful ReadIdAssign, and
    ''' valid indexes run from 1 to 100, or from 1 to 500 with area expansion.
    ''' </summary>
    Public Function Item(ByVal idx As Integer) As IdAssignEntity

        Return pArrIdAssign(idx - 1)

    End Function

    ' Write the IdAssign.
    Public Function WriteIdAssign(Optional ByVal writeFlash As Boolean = True) As Integer
        ' Writes the whole cached table back to the controller last read. Returns -3 before any
        ' successful read and the CheckFastenExecFlag code when that check fails. Returns 0 on
        ' other failures and OK otherwise.
        Dim ret As Integer = 0
        Dim val As Integer
        Dim cnt As Integer
        Dim adr As Integer
        Dim readCnt As Integer
        Dim waitOn As Integer
        Dim b As Boolean

        ' Returns -3 when no table has been read, before any coil or register traffic.
        If pID = -1 Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "NOT_READ")
            Return -3
        End If

        ' Check fasten exec. flag. 
        val = CheckFastenExecFlag(pID, False)
        If val <> OK Then
            LogMessage = "During the tightening error."
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "CheckFastenExecFlag:Error:" & val.ToString)
            Return val
        End If

        ' Read the state of D flash(determined cycle).
        waitOn = WaitCoilFlagOff(pID, COIL_WRITE_ID_AREA)
        If waitOn <> OK Then
            LogMessage = "While writing from a different."
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WaitCoilFlagOff:COIL_WRITE_ID_AREA")
            Return 0
        End If

        ' Every entity is encoded into pData before any register write, so an encoding failure
        ' returns 0 with nothing sent.
        For i As Integer = 0 To pArrIdAssign.Length - 1
            If Not pArrIdAssign(i).SetRegister(pData, i) Then
                LogMessage = "Fails to ID Assign write."
                MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "SetRegister:" & i.ToString)
                Return 0
            End If
        Next

        ' Writes the same two blocks as ReadIdAssign. If the expanded write fails, the base block
        ' has already been written.
        cnt = 1600
        adr = 0
        b = pMbHnr.WriteExtMemFileMulti(pID, 1, adr, cnt)
        If b = True Then
            b = True
            If _bAreaExpand = True Then
                cnt = 6400
                adr = 53248
                b = pMbHnr.WriteExtMemFileMulti(pID, 1, adr, cnt)
                If b = False Then
                    LogMessage = "Fails to ID Assign write."
                    MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteExtMemFileMulti:EMF2_ID_AREA1_EXPAND_ID")
                    Return 0
                End If
            End If
            If b Then
                ' The coil is raised only after every block write has succeeded; with writeFlash
                ' False the data is written and the coil is left alone.
                If writeFlash Then
                    If WriteCoilFlagOn(pID, COIL_WRITE_ID_AREA) <> OK Then

                        LogMessage = "Fails to ID Assign coil write."


                        MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilFlagOn:COIL_WRITE_ID_AREA")

                        Return 0
                    End If
                End If
                ret = OK
            End If
        Else
            ' The base block write failed, so ret stays 0 and the expanded block is not attempted.
            LogMessage = "Fails to ID Assign write."
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteExtMemFileMulti:EMF2_ID_AREA1_ID")
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Clears the ID area on controller id. It checks the fasten flag, raises COIL_LOCK, raises
    ''' COIL_CLEAR_ID_AREA, waits for that coil to drop and then releases COIL_LOCK. The cached
    ''' table and pID are not touched.
    ''' </summary>
    Public Function InitIdAssign(ByVal id As Integer) As Integer
        Dim val As Integer

        val = CheckFastenExecFlag(id, False)
        If val <> OK Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "CheckFastenExecFlag:Error:" & val.ToString)
            Return val
        End If
        If WriteCoilFlagOn(id, COIL_LOCK) <> OK Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If
        If WriteCoilFlagOn(id, COIL_CLEAR_ID_AREA) <> OK Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilFlagOn:COIL_CLEAR_ID_AREA")
            ' Once the lock is held, each failure tries to release it; the result of that release
            ' is ignored and 0 is returned.
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If WaitCoilFlagOff(id, COIL_CLEAR_ID_AREA) <> OK Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WaitCoilFlagOff:COIL_CLEAR_ID_AREA")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If WriteCoilFlagOff(id, COIL_LOCK) <> OK Then
            MakeLogMsg(Me.GetType.ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString, "WriteCoilFlagOff:COIL_LOCK")
            Return 0
        End If

        Return OK
    End Function

End Class
