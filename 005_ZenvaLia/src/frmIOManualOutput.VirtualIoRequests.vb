' Drives the manual I/O form's two background I/O requests and its virtual-I/O and fieldbus grids.
' ioReq1 and ioReq2 each claim the spindle's port, blink the monitor label, exchange coils (and,
' in ioReq2, inputs) with a device object, then release the port and pause the blink. Both report
' results only through ThreadReq and the ThreadReq1Prm1/ThreadReq1Prm2 fields, never through the
' return value. vIoDisp reads virtual-I/O bits from pDataBuffer into the display, while vIoSet
' writes pending switch edits from vInSw into a Modbus register, and both apply the same row
' filter so their row numbers agree. FieldbusIoPut sizes and colors the fieldbus grids and builds
' the bit-to-address tables.
Imports System.Runtime.InteropServices
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports VB = Microsoft.VisualBasic

Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads coils, writes any pending switch edits, then reads inputs, all while holding the
    ''' spindle's port. There is no early return, so the port is released and the blink paused on
    ''' every path.
    ''' </summary>
    Private Function ioReq2() As Integer

        ' The claim is tagged with the form name and the two-digit spindle index; for example,
        ' SIdx 3 gives frmIOManualOutput_203.
        CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_2" & SIdx.ToString("00"))

        LabelMoniCol.StartBlink()

        Dim ret As Integer
        Dim idx As Integer

        ret = hnrIO.ReadCoil(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        ' Only a return of 1 counts as success. Any other value is kept in ThreadReq1Prm2, and
        ' ThreadReq = -21 marks the failure, which skips all writes and the input read.
        If ret <> 1 Then
            ThreadReq1Prm2 = ret
            ThreadReq = -21
        Else
            CopyMyBufferToCoil()

            ' Pending switch edits are applied only when startOn is False. ctlInSw is laid out in
            ' blocks: 0-15 coil inputs, 16-17 relay outputs, 20-35 remote outputs, 36-41 TCU
            ' outputs, 42-65 extended TCU outputs and 66-68 TCU LEDs, matching the blocks of
            ' typOutGai in FieldbusIoPut.
            If startOn = False Then

                cwFlag = False
                For idx = 0 To 15
                    ' An entry that is not Nothing is a pending request. A value of 1 turns the
                    ' bit on and any other value turns it off, and clearing the entry keeps it
                    ' from being written again on the next pass.
                    If ctlInSw(idx) <> Nothing Then
                        hnrIO.CoilIn(idx).Status = IIf(ctlInSw(idx) = 1, 1, 0)
                        ctlInSw(idx) = Nothing
                        cwFlag = True
                    End If
                    ' Keeps the form responsive while the loops run.
                    Application.DoEvents()
                Next idx
                For idx = 0 To 1
                    If ctlInSw(16 + idx) <> Nothing Then
                        hnrIO.CoilRelayOut(idx).Status = IIf(ctlInSw(16 + idx) = 1, 1, 0)
                        ctlInSw(16 + idx) = Nothing
                        cwFlag = True
                    End If
                    Application.DoEvents()
                Next idx
                For idx = 0 To 15
                    If ctlInSw(20 + idx) <> Nothing Then
                        hnrIO.CoilRemoteOut(idx).Status = IIf(ctlInSw(20 + idx) = 1, 1, 0)
                        ctlInSw(20 + idx) = Nothing
                        cwFlag = True
                    End If
                    Application.DoEvents()
                Next idx
                For idx = 0 To 5
                    If ctlInSw(36 + idx) <> Nothing Then
                        hnrIO.CoilTcuOut(idx).Status = IIf(ctlInSw(36 + idx) = 1, 1, 0)
                        ctlInSw(36 + idx) = Nothing
                        cwFlag = True
                    End If
                    Application.DoEvents()
                Next idx
                For idx = 0 To 23
                    If ctlInSw(42 + idx) <> Nothing Then
                        hnrIO.CoilTcuExOut(idx).Status = IIf(ctlInSw(42 + idx) = 1, 1, 0)
                        ctlInSw(42 + idx) = Nothing
                        cwFlag = True
                    End If
                    Application.DoEvents()
                Next idx

                For idx = 0 To 2
                    If ctlInSw(66 + idx) <> Nothing Then
                        hnrIO.CoilTcuLed(idx).Status = IIf(ctlInSw(66 + idx) = 1, 1, 0)
                        ctlInSw(66 + idx) = Nothing
                        cwFlag = True
                    End If
                    Application.DoEvents()
                Next idx

                ' WriteCoil is sent only if at least one entry was pending, so a pass with no
                ' edits does no coil write.
                If cwFlag = True Then
                    ret = hnrIO.WriteCoil()
                    If ret <> 1 Then
                        ThreadReq1Prm2 = ret
                        ThreadReq = -21
                    End If
                End If

            End If

            ' Inputs are read only while ThreadReq is still positive, so a failed coil write (-21)
            ' skips the read; a successful read sets ThreadReq to 21.
            If ThreadReq > 0 Then

                ret = hnrIO.ReadInput(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                If ret <> 1 Then
                    ThreadReq1Prm2 = ret
                    ThreadReq = -21
                Else
                    CopyMyBufferToInput()
                    ThreadReq = 21
                End If

            End If
        End If

        ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)

        LabelMoniCol.PauseBlink()

        Return 0

    End Function
    ''' <summary>
    ''' Makes one read-modify-write pass on the virtual I/O device: it reads coils, copies the
    ''' buffer, sets IoStop from ThreadReq1Prm1 and writes back. ThreadReq1Prm1 is both the caller's
    ''' input and the error slot, so a failure replaces the requested IoStop value with the error
    ''' code and sets ThreadReq = -11; success sets 11.
    ''' </summary>
    Private Function ioReq1() As Integer

        CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_1" & SIdx.ToString("00"))

        LabelMoniCol.StartBlink()

        Dim ret As Integer

        ret = hnrVIO.ReadCoil(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        If ret <> 1 Then
            ThreadReq1Prm1 = ret
            ThreadReq = -11
        Else
            CopyMyBufferToCoil()
            hnrVIO.Out.IoStop = ThreadReq1Prm1
            ret = hnrVIO.WriteCoil()
            If ret <> 1 Then
                ThreadReq1Prm1 = ret
                ThreadReq = -11
            Else
                ThreadReq = 11
            End If
        End If

        ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)

        LabelMoniCol.PauseBlink()

        Return 0

    End Function
    ''' <summary>
    ''' Turns a pending switch value into a bit: 1 gives 1 and anything else gives 0. vIoSet passes
    ''' this Integer into a Boolean parameter, so 1 becomes True and 0 becomes False.
    ''' </summary>
    Private Function getVIoSheetValue(ByVal p As Integer) As Integer
        Dim ret As Integer
        Dim i As Integer

        i = IIf(vInSw(p) = 1, 1, 0)
        ret = i

        Return ret
    End Function
    ''' <summary>
    ''' iReg 0 selects the coil table and 1 the input-status table of pDataBuffer. The function
    ''' returns 0 when hnrVIO or pDataBuffer is Nothing, or when iReg is any other value, so those
    ''' cases display as off.
    ''' </summary>
    Private Function GetVioData(ByVal iReg As Integer, ByVal iAddress As Integer) As Integer
        If hnrVIO Is Nothing Then Return 0
        Dim iData As Integer = 0
        If Not (pDataBuffer Is Nothing) Then
            If (iReg = 0) Then
                iData = pDataBuffer.Coil(iAddress).Value
            ElseIf (iReg = 1) Then
                iData = pDataBuffer.ISts(iAddress).Value
            End If
        End If
        Return iData
    End Function
    ''' <summary>
    ''' cnt counts only the entries that pass the filter, so display rows are packed without gaps.
    ''' vIoSet must use the identical filter to map its row numbers back to the same table entries.
    ''' </summary>
    Private Sub vIoDisp(ByRef hnrVIO As Hnr2K.mbVirtualIO)
        Dim idx As Integer
        Dim cnt As Integer
        Dim bitData As Integer

        ' IN
        cnt = 0
        For idx = 0 To geoSTR_VIO_IN.Length - 1
            ' Entries with iNotUsed 2 are never shown, and entries with 3 are shown only when the
            ' project's isFileVer is 3 or more. For example, with isFileVer 2, an entry marked 3
            ' is skipped and takes no row.
            If geoSTR_VIO_IN(idx).iNotUsed <> 2 Then
                If geoSTR_VIO_IN(idx).iNotUsed <> 3 OrElse GL_System.Project(PIdx).isFileVer >= 3 Then
                    bitData = GetVioData(geoSTR_VIO_IN(idx).iReg, geoSTR_VIO_IN(idx).lAdr)
                    vIoOnOff(2, cnt, bitData)
                    cnt = cnt + 1
                End If
            End If
        Next idx
        ' OUT


        Dim lpmodel As Models.ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()


        cnt = 0
        For idx = 0 To geoSTR_VIO_OUT.Length - 1
            If geoSTR_VIO_OUT(idx).iNotUsed <> 2 Then
                If geoSTR_VIO_OUT(idx).iNotUsed <> 3 OrElse GL_System.Project(PIdx).isFileVer >= 3 Then
                    ' AndAlso binds tighter than OrElse. Output indices 240 through 248 are
                    ' therefore shown only when ModeInspectionTorque is set and isLiteMoreVer14
                    ' returns True, while every other index passes this test.
                    If ((lpmodel.ModeInspectionTorque) AndAlso (isLiteMoreVer14(GL_System.Project(PIdx), 0, "")) OrElse Not (idx >= 240 AndAlso idx <= 248)) Then

                        bitData = GetVioData(geoSTR_VIO_OUT(idx).iReg, geoSTR_VIO_OUT(idx).lAdr)
                        vIoOnOff(5, cnt, bitData)
                        cnt = cnt + 1
                    End If
                End If
            End If
        Next idx

        ' Lets the form process pending messages after all rows are updated.
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Writes one bit straight into register set 1 of spindle 0's Modbus handler whatever SIdx is,
    ''' not into pDataBuffer. iReg 0 writes a coil and 1 an input status; any other iReg, or a
    ''' Nothing hnrVIO, writes nothing.
    ''' </summary>
    Private Sub SetVioData(ByVal iReg As Integer, ByVal iAddress As Integer, ByVal bData As Boolean)
        If hnrVIO Is Nothing Then Return
        Dim mbReg As Modbus.modMbRegister = GL_System.Project(PIdx).Spindle(0).pMbHnr.GetMbRegister(1)
        If (iReg = 0) Then
            If (bData) Then
                mbReg.Coil(iAddress).Value = 1
            Else
                mbReg.Coil(iAddress).Value = 0
            End If
        ElseIf (iReg = 1) Then
            If (bData) Then
                mbReg.ISts(iAddress).Value = 1
            Else
                mbReg.ISts(iAddress).Value = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes pending virtual-input edits from vInSw into the register. Each pending entry is
    ''' written once, then cleared, and sets vwFlag.
    ''' </summary>
    Private Sub vIoSet(ByRef hnrVIO As Hnr2K.mbVirtualIO)

        Dim idx As Integer
        Dim cnt As Integer

        ' IN
        cnt = 0
        For idx = 0 To geoSTR_VIO_IN.Length - 1
            If geoSTR_VIO_IN(idx).iNotUsed <> 2 Then
                If geoSTR_VIO_IN(idx).iNotUsed <> 3 OrElse GL_System.Project(PIdx).isFileVer >= 3 Then
                    ' vInSw is indexed by display row (cnt), not by table index (idx), which is
                    ' why the filter must match vIoDisp. For example, if entry 5 is hidden, row 5
                    ' maps to entry 6.
                    If vInSw(cnt) <> Nothing Then
                        SetVioData(geoSTR_VIO_IN(idx).iReg, geoSTR_VIO_IN(idx).lAdr, getVIoSheetValue(cnt))
                        vInSw(cnt) = Nothing
                        vwFlag = True
                    End If
                    cnt = cnt + 1
                End If
            End If
        Next idx

    End Sub
    ''' <summary>
    ''' Prepares the two fieldbus grids and the bit tables behind them. Layout of both sheets is
    ''' suspended inside the With blocks and resumed only at the end, so all header and row changes
    ''' take effect together.
    ''' </summary>
    Private Sub FieldbusIoPut(ByRef fieldbus As MdlHNRHeader.STR_FIELDBUSIOASSIGN)

        Dim cnt As Integer

        Dim wk As SheetView

        wk = Me.FpSpread_FieldbusIN
        With wk.FpSpread
            .SuspendLayout()
            wk.SheetCorner.Cells(0, 0).value = "Word"
            ' Each row shows one 16-bit word, so the row count is the byte length divided by two
            ' and rounded down, with at least one row. For example, 7 bytes give 3 rows, and 0 or
            ' 1 byte gives 1 row.
            If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH >= 2 Then
                wk.RowCount = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH \ 2
            Else
                wk.RowCount = 1
            End If

            ' Byte order 1 puts hd4(1) over columns 0-7 and hd4(0) over columns 8-15; any other
            ' value swaps the halves. The colors follow the labels, so hd4(0) is always pink and
            ' hd4(1) always sky blue.
            If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER = 1 Then
                wk.ColumnHeader.Cells(0, 0).value = hd4(1)
                wk.ColumnHeader.Cells(0, 8).value = hd4(0)
                wk.ColumnHeader.Cells(0, 0).BackColor = Color.SkyBlue
                wk.ColumnHeader.Cells(0, 0).ForeColor = Color.Black
                wk.ColumnHeader.Cells(0, 8).BackColor = Color.Pink
                wk.ColumnHeader.Cells(0, 8).ForeColor = Color.Black
                For cnt = 0 To 7
                    wk.ColumnHeader.Cells(1, cnt).BackColor = Color.SkyBlue
                    wk.ColumnHeader.Cells(1, cnt).ForeColor = Color.Black
                    wk.ColumnHeader.Cells(1, 8 + cnt).BackColor = Color.Pink
                    wk.ColumnHeader.Cells(1, 8 + cnt).ForeColor = Color.Black
                Next cnt
            Else
                wk.ColumnHeader.Cells(0, 0).value = hd4(0)
                wk.ColumnHeader.Cells(0, 8).value = hd4(1)
                wk.ColumnHeader.Cells(0, 0).BackColor = Color.Pink
                wk.ColumnHeader.Cells(0, 0).ForeColor = Color.Black
                wk.ColumnHeader.Cells(0, 8).BackColor = Color.SkyBlue
                wk.ColumnHeader.Cells(0, 8).ForeColor = Color.Black
                For cnt = 0 To 7
                    wk.ColumnHeader.Cells(1, cnt).BackColor = Color.Pink
                    wk.ColumnHeader.Cells(1, cnt).ForeColor = Color.Black
                    wk.ColumnHeader.Cells(1, 8 + cnt).BackColor = Color.SkyBlue
                    wk.ColumnHeader.Cells(1, 8 + cnt).ForeColor = Color.Black
                Next cnt
            End If
        End With
        wk = Nothing

        wk = Me.FpSpread_FieldbusOUT
        With wk.FpSpread
            .SuspendLayout()
            wk.SheetCorner.Cells(0, 0).value = "Word"
            If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH >= 2 Then
                wk.RowCount = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH \ 2
            Else
                wk.RowCount = 1
            End If

            If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER = 1 Then
                wk.ColumnHeader.Cells(0, 0).value = hd4(1)
                wk.ColumnHeader.Cells(0, 8).value = hd4(0)
                wk.ColumnHeader.Cells(0, 0).BackColor = Color.SkyBlue
                wk.ColumnHeader.Cells(0, 0).ForeColor = Color.Black
                wk.ColumnHeader.Cells(0, 8).BackColor = Color.Pink
                wk.ColumnHeader.Cells(0, 8).ForeColor = Color.Black
                For cnt = 0 To 7
                    wk.ColumnHeader.Cells(1, cnt).BackColor = Color.SkyBlue
                    wk.ColumnHeader.Cells(1, cnt).ForeColor = Color.Black
                    wk.ColumnHeader.Cells(1, 8 + cnt).BackColor = Color.Pink
                    wk.ColumnHeader.Cells(1, 8 + cnt).ForeColor = Color.Black
                Next cnt
            Else
                wk.ColumnHeader.Cells(0, 0).value = hd4(0)
                wk.ColumnHeader.Cells(0, 8).value = hd4(1)
                wk.ColumnHeader.Cells(0, 0).BackColor = Color.Pink
                wk.ColumnHeader.Cells(0, 0).ForeColor = Color.Black
                wk.ColumnHeader.Cells(0, 8).BackColor = Color.SkyBlue
                wk.ColumnHeader.Cells(0, 8).ForeColor = Color.Black
                For cnt = 0 To 7
                    wk.ColumnHeader.Cells(1, cnt).BackColor = Color.Pink
                    wk.ColumnHeader.Cells(1, cnt).ForeColor = Color.Black
                    wk.ColumnHeader.Cells(1, 8 + cnt).BackColor = Color.SkyBlue
                    wk.ColumnHeader.Cells(1, 8 + cnt).ForeColor = Color.Black
                Next cnt
            End If
        End With
        wk = Nothing

        ' Builds the 69 input-side entries (register 1) in the same blocks as ctlInSw. Each
        ' address is a block base plus the offset within the block: 0-15 to 0-15, 16-19 to 32-35,
        ' 20-35 to 48-63, 36-41 to 416-421, 42-65 to 432-455 and 66-68 to 422-424. For example,
        ' cnt 67 gives 422 + 1 = 423.
        For cnt = 0 To 68
            ' A nonzero table entry picks a named signal; a zero entry falls back to the first
            ' default name.
            If tblCtlIn(cnt) Then
                typOutGai(cnt).sName = GetVirtualSignalName(0, tblCtlIn(cnt))
            Else
                typOutGai(cnt).sName = ghd_VIO_IN(0)
            End If
            typOutGai(cnt).iType = 0 'BIT
            typOutGai(cnt).iReg = 1
            If (0 <= cnt And cnt < 16) Then
                typOutGai(cnt).lAdr = 0 + cnt
            ElseIf (16 <= cnt And cnt < 20) Then
                typOutGai(cnt).lAdr = 32 + (cnt - 16)
            ElseIf (20 <= cnt And cnt < 36) Then
                typOutGai(cnt).lAdr = 48 + (cnt - 20)
            ElseIf (36 <= cnt And cnt < 42) Then '0416~0421  TCU(S3)
                typOutGai(cnt).lAdr = 416 + (cnt - 36)
            ElseIf (42 <= cnt And cnt < 66) Then
                typOutGai(cnt).lAdr = 432 + (cnt - 42)
            ElseIf (66 <= cnt And cnt < 69) Then
                typOutGai(cnt).lAdr = 422 + (cnt - 66)
            End If
        Next

        ' Loads the stored list for this key into typInpData; the typInpGai table below does not
        ' read it.
        ReadFieldBusListDB("frmFieldbusIOAssign_DataList2", typInpData)

        ' Builds the 67 output-side entries (register 0): 0-15 to 0-15, 16-17 to 32-33, 18-33 to
        ' 48-63, 34-39 to 1024-1029, 40-63 to 1040-1063 and 64-66 to 1030-1032. For example, cnt
        ' 65 gives 1030 + 1 = 1031.
        For cnt = 0 To 66
            If tblCtlOut(cnt) Then
                typInpGai(cnt).sName = GetVirtualSignalName(1, tblCtlOut(cnt))
            Else
                typInpGai(cnt).sName = ghd_VIO_OUT(0)
            End If
            typInpGai(cnt).iType = 0 'BIT
            typInpGai(cnt).iReg = 0
            If (0 <= cnt And cnt < 16) Then
                typInpGai(cnt).lAdr = 0 + cnt
            ElseIf (16 <= cnt And cnt < 18) Then
                typInpGai(cnt).lAdr = 32 + (cnt - 16)
            ElseIf (18 <= cnt And cnt < 34) Then
                typInpGai(cnt).lAdr = 48 + (cnt - 18)
            ElseIf (34 <= cnt And cnt < 40) Then '1024~1029  TCU(S3)
                typInpGai(cnt).lAdr = 1024 + (cnt - 34)
            ElseIf (40 <= cnt And cnt < 64) Then
                typInpGai(cnt).lAdr = 1040 + (cnt - 40)
            ElseIf (64 <= cnt And cnt < 67) Then
                typInpGai(cnt).lAdr = 1030 + (cnt - 64)
            End If
        Next

        ' Resumes the layouts suspended in both With blocks, forcing a layout pass so the new
        ' headers and row counts are drawn.
        Me.FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
        Me.FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)

    End Sub


End Class
