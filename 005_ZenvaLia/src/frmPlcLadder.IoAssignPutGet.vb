' Moves I/O assignment data between an STR_IOASSIGN structure and the form's spread sheets, and
' sets which rows are visible or editable. ioAssignPut lays the structure's input and output
' arrays end to end in the shared tables tblIn and tblOut. It then writes signal names into
' FpSpread_SheetIN/OUT and fills the virtual I/O lists on FpSpread_SheetINIO/OUTIO. ioAssignGet
' copies tblIn and tblOut back in the same order and flags any change. chIOCheck reads tblIn to
' tell whether BCD or CH virtual inputs are in use and locks the other kind on the INIO sheet, so
' tblIn must be filled before it is called. IOAssign_LostFocus asks before discarding unsaved
' edits and reloads if the user agrees.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

#Region "Global Variables"
#End Region

#Region "Local Constants"

    ' Ladder Symbol
#End Region

#Region "Local Variables"

#End Region

#Region "Local Variables(Flags)"
#End Region

#Region "Local Variables(Grids)"
#End Region

#Region "Local Variables(Flags)"
#End Region

    ''' <summary>
    ''' The result is decided by the first entry in tblIn that CheckVirtualBCDorCH types as BCD or
    ''' CH. Column 0 of each INIO row whose iBCDorCH is nonzero is then restyled so that only the
    ''' kind in use stays editable, or both kinds when neither is found. The scan covers indices 0
    ''' through UBound(tblIn)-1.
    ''' </summary>
    Private Function chIOCheck() As Integer

        ' Chack I/O Assign
        Dim i As Integer
        Dim pType As Integer
        With FpSpread_SheetINIO
            Dim focus As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
            Dim style As FarPoint.Win.Spread.StyleInfo
            focus = .Models.Style
            style = Nothing
            ' -1 means neither kind was found, and the loop overwrites it only on its first hit.
            ' Example: if tblIn(3) is CH and tblIn(7) is BCD, the loop stops at index 3 and the
            ' result is 1.
            chIOCheck = -1

            For i = 0 To UBound(tblIn) - 1
                pType = CheckVirtualBCDorCH(0, tblIn(i))           ' 1=BCD, 2=CH, 0=else
                If pType = 1 Then
                    chIOCheck = 0
                    Exit For
                ElseIf pType = 2 Then
                    chIOCheck = 1
                    Exit For
                End If
            Next i

            ' BCD in use: BCD rows (iBCDorCH=1) are white and editable, while CH rows (2) are
            ' locked, unfocusable and lime, so the two kinds cannot be picked together.
            If chIOCheck = 0 Then
                For i = 0 To geoSTR_VIO_IN.Length - 1
                    pType = geoSTR_VIO_IN(i).iBCDorCH
                    If pType <> 0 Then
                        ' The cell's merged style is read here, changed below, and written back
                        ' with SetDirectInfo so that the change applies to that cell.
                        style = focus.GetCompositeInfo(i, 0, 0, Nothing)
                    End If
                    If pType = 1 Then
                        style.Locked = False
                        style.CanFocus = True
                        style.BackColor = Color.White
                    ElseIf pType = 2 Then
                        style.Locked = True
                        style.CanFocus = False
                        style.BackColor = Color.Lime
                    End If
                    If pType <> 0 Then
                        focus.SetDirectInfo(i, 0, style)
                    End If
                Next i
            ElseIf chIOCheck = 1 Then
                For i = 0 To geoSTR_VIO_IN.Length - 1
                    pType = geoSTR_VIO_IN(i).iBCDorCH
                    If pType <> 0 Then
                        style = focus.GetCompositeInfo(i, 0, 0, Nothing)
                    End If
                    If pType = 1 Then
                        style.Locked = True
                        style.CanFocus = False
                        style.BackColor = Color.Lime
                    ElseIf pType = 2 Then
                        style.Locked = False
                        style.CanFocus = True
                        style.BackColor = Color.White
                    End If
                    If pType <> 0 Then
                        focus.SetDirectInfo(i, 0, style)
                    End If
                Next i
            Else
                ' Neither kind is in use: both are unlocked and white, which also undoes lime
                ' locking left by an earlier call.
                For i = 0 To geoSTR_VIO_IN.Length - 1
                    pType = geoSTR_VIO_IN(i).iBCDorCH
                    If pType <> 0 Then
                        style = focus.GetCompositeInfo(i, 0, 0, Nothing)
                    End If
                    If pType = 1 Then
                        style.Locked = False
                        style.CanFocus = True
                        style.BackColor = Color.White
                    ElseIf pType = 2 Then
                        style.Locked = False
                        style.CanFocus = True
                        style.BackColor = Color.White
                    End If
                    If pType <> 0 Then
                        focus.SetDirectInfo(i, 0, style)
                    End If
                Next i
            End If
        End With
    End Function
#Region "行番がかなめ行(変更不可とする行)かを判定する関数(pLine:行番)"

    ''{=True)かなめ行である　{=False)かなめ行では無い
    Private Function inKotei(ByVal row As Integer) As Boolean
        ' Returns True only when the row index equals IMG_IDX_V_LINE_ON. ioAssignPut uses this to
        ' make that SheetIN row unfocusable and blue.
        Dim status As Boolean = False
        '縦線はかなめ行
        If row = IMG_IDX_V_LINE_ON Then
            status = True
        End If
        Return status
    End Function
#End Region
#Region "行番がかなめ行(変更不可とする行)かを判定する関数(pLine:行番)"
    ''{=True)かなめ行である　{=False)かなめ行では無い
    Private Function outKotei(ByVal row As Integer) As Boolean
        ' Always returns False, so no output row is treated as fixed.
        Dim status As Boolean = False

        Return status
    End Function
#End Region


#Region "シートメモリに対する操作(Put, Get, ...)"

    ''' <summary>
    ''' I/O割付設定プットルーチン
    ''' </summary>
    ''' <param name="io">I/O割付構造体</param>
    ''' <remarks></remarks>
    Private Sub ioAssignPut(ByRef io As STR_IOASSIGN)
        ' bStatus is reused for several row groups below, and in each use True means hide.
        Dim bStatus As Boolean = False
        Dim i As Integer
        Dim ncnt As Integer
        With FpSpread_SheetIN
            ' These labels mark the first row of each input section. The indices 0, 16, 20, 36, 42
            ' and 66 match the flattening loops further down: 16 CNTIN, 4 EXIN, 16 RMIN, 6 TCU_IN,
            ' 24 TCU_EXIN and 3 TCU_SW1.
            .RowHeader.Cells(0, 0).Text = hd_2(0)                                           ' 1
            .RowHeader.Cells(16, 0).Text = hd_2(1)                                          ' 17
            .RowHeader.Cells(20, 0).Text = hd_2(2)                                          ' 21
            .RowHeader.Cells(36, 0).Text = hd_2(3)
            .RowHeader.Cells(42, 0).Text = hd_2(4)
            .RowHeader.Cells(66, 0).Text = hd_2(5)
        End With
        With FpSpread_SheetOUT
            ' The output sections start at 0, 16, 18, 34, 40 and 64, matching 16 CNTOUT, 2 RY01,
            ' 16 RMOUT, 6 TCU_OUT, 24 TCU_EXOUT and 3 TCU_LED1. An "&" in two of the labels
            ' becomes a line break so those labels wrap in the header.
            .RowHeader.Cells(0, 0).Text = hd2_2(0)                                          ' 1
            .RowHeader.Cells(16, 0).Text = hd2_2(1).Replace("&", ControlChars.CrLf)           ' 17
            .RowHeader.Cells(18, 0).Text = hd2_2(2)                                         ' 19
            .RowHeader.Cells(34, 0).Text = hd2_2(3).Replace("&", ControlChars.CrLf)
            .RowHeader.Cells(40, 0).Text = hd2_2(4)                                         ' 41
            .RowHeader.Cells(64, 0).Text = hd2_2(5)
        End With

        ' The row counts follow the virtual I/O lists, and the fixed row indices used for
        ' visibility below refer to rows of these lists.
        FpSpread_SheetINIO.RowCount = geoSTR_VIO_IN.Length
        FpSpread_SheetOUTIO.RowCount = geoSTR_VIO_OUT.Length

        With FpSpread_SheetINIO
            Dim data As DefaultSheetDataModel
            data = .Models.Data
            ncnt = 1
            For i = 0 To geoSTR_VIO_IN.Length - 1
                data.SetValue(i, 0, geoSTR_VIO_IN(i).sName)
                ' The tag holds the address as 4 hex digits, and iReg=1 adds 4096 (&H1000).
                ' Example: lAdr 37 with iReg 1 gives 4133, tag "1025"; with iReg 0 the tag is
                ' "0025".
                Dim myadr As Long = geoSTR_VIO_IN(i).lAdr
                If (geoSTR_VIO_IN(i).iReg = 1) Then
                    myadr += 4096
                End If
                data.SetTag(i, 0, myadr.ToString("X4"))
                ' The header shows a 1-based row number. RowCount is then set to ncnt-1, which
                ' equals the list length.
                .RowHeader.Cells(i, 0).Text = ncnt.ToString
                ncnt = ncnt + 1
            Next i
            .RowCount = ncnt - 1
        End With

        With FpSpread_SheetOUTIO
            Dim data As DefaultSheetDataModel
            data = .Models.Data
            ncnt = 1
            For i = 0 To geoSTR_VIO_OUT.Length - 1
                data.SetValue(i, 0, geoSTR_VIO_OUT(i).sName)
                Dim myadr As Long = geoSTR_VIO_OUT(i).lAdr
                If (geoSTR_VIO_OUT(i).iReg = 1) Then
                    myadr += 4096
                End If
                data.SetTag(i, 0, myadr.ToString("X4"))
                .RowHeader.Cells(i, 0).Text = ncnt.ToString
                ncnt = ncnt + 1
            Next i
            .RowCount = ncnt - 1
        End With

        ' Handy2000CordLess hides SheetIN rows 16-35 (the EXIN and RMIN sections) and SheetOUT
        ' rows 16-33 (the RY01 and RMOUT sections).
        If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
            For i = 16 To 35
                FpSpread_SheetIN.Rows(i).Visible = False
            Next
            For i = 16 To 33
                FpSpread_SheetOUT.Rows(i).Visible = False
            Next
        End If

        ' When checkTraceArm_TreeView is False, these rows are hidden: the TCU sections (SheetIN
        ' from row 36, SheetOUT from row 34), INIO rows 172-182 and OUTIO rows 229-234. Otherwise
        ' they are shown.
        If checkTraceArm_TreeView = False Then bStatus = True

        For i = 36 To FpSpread_SheetIN.RowCount - 1                                     '37-
            FpSpread_SheetIN.Rows(i).Visible = Not bStatus
        Next
        For i = 34 To FpSpread_SheetOUT.RowCount - 1                                     '35-
            FpSpread_SheetOUT.Rows(i).Visible = Not bStatus
        Next

        For i = 172 To 182
            FpSpread_SheetINIO.Rows(i).Visible = Not bStatus
        Next i

        ' Row 183 is shown only when socket tray selection is 1 and the tray is available. The
        ' same condition drives OUTIO rows 249-250 below.
        If GL_System.Project(PIdx).Spindle(0).SocketTraySetupData.SocketTraySel = 1 And GL_System.Project(PIdx).IsSocketTrayAvailable Then
            FpSpread_SheetINIO.Rows(183).Visible = True
        Else
            FpSpread_SheetINIO.Rows(183).Visible = False
        End If

        For i = 229 To 234
            FpSpread_SheetOUTIO.Rows(i).Visible = Not bStatus
        Next i

        ' Rows 235-239 are hidden for any other controller. For Handy2000CordLess this code leaves
        ' their visibility unchanged.
        If GL_System.Project(PIdx).ControllerType <> Enum_ControllerType.Handy2000CordLess Then
            For i = 235 To 239
                FpSpread_SheetOUTIO.Rows(i).Visible = False
            Next i
        End If

        ' bStatus is reset to True (hide) here, so rows 240-248 appear only when
        ' ModeInspectionTorque is on and isLiteMoreVer14 passes.
        bStatus = True
        Dim functionLimit As ZenvaLia.Models.ModelFunctionLimit = ZenvaLia.Models.ModelFunctionLimit.GetInstance()
        If functionLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
            '検査トルク指示が有効
            bStatus = False
        End If
        For i = 240 To 248
            FpSpread_SheetOUTIO.Rows(i).Visible = Not bStatus
        Next i
        For i = 249 To 250
            If GL_System.Project(PIdx).Spindle(0).SocketTraySetupData.SocketTraySel = 1 And GL_System.Project(PIdx).IsSocketTrayAvailable Then
                FpSpread_SheetOUTIO.Rows(i).Visible = True
            Else
                FpSpread_SheetOUTIO.Rows(i).Visible = False
            End If
        Next i

        ' The CHJOB block, CHJOB_SELECT_SheetInsideINData_COUNT rows starting at
        ' CHJOB_IO_SheetInsideINData, is visible exactly when isOverType5_1 is True.
        If isOverType5_1(GL_System.Project(PIdx), SIdx) = False Then
            For i = CHJOB_IO_SheetInsideINData To CHJOB_IO_SheetInsideINData + CHJOB_SELECT_SheetInsideINData_COUNT - 1
                FpSpread_SheetINIO.Rows(i).Visible = False
            Next i
        Else
            For i = CHJOB_IO_SheetInsideINData To CHJOB_IO_SheetInsideINData + CHJOB_SELECT_SheetInsideINData_COUNT - 1
                FpSpread_SheetINIO.Rows(i).Visible = True
            Next i
        End If

        ' In IoAssignOnlyMode, SheetIOAssign_RemoveUserCoilAndPlcTimer is called instead of
        ' toggling the timer rows. Otherwise the TIM_LINE rows are shown only when
        ' checkType4ByMyFrm is True.
        If IoAssignOnlyMode Then
            SheetIOAssign_RemoveUserCoilAndPlcTimer()
        Else
            bStatus = False
            If checkType4ByMyFrm = False Then bStatus = True
            For i = TIM_LINE To TIM_LINE + TIM_LINE_10_15_COUNT - 1
                FpSpread_SheetOUTIO.Rows(i).Visible = Not bStatus
            Next i
        End If

        If isOverType5_1(GL_System.Project(PIdx), SIdx) = False Then
            For i = NEWSIG_IO_SheetInsideOUTData To NEWSIG_IO_SheetInsideOUTData + NEWSIG_SELECT_SheetInsideOUTData_COUNT - 1
                FpSpread_SheetOUTIO.Rows(i).Visible = False
            Next i
        Else
            For i = NEWSIG_IO_SheetInsideOUTData To NEWSIG_IO_SheetInsideOUTData + NEWSIG_SELECT_SheetInsideOUTData_COUNT - 1
                FpSpread_SheetOUTIO.Rows(i).Visible = True
            Next i
        End If

        ' The NEWSIG_00CD_00CF rows follow isOverType6_2, independently of the isOverType5_1 block
        ' before them.
        If isOverType6_2(GL_System.Project(PIdx), SIdx) = False Then
            For i = NEWSIG_00CD_00CF_IO_SheetInsideOUTData To NEWSIG_00CD_00CF_IO_SheetInsideOUTData + NEWSIG_00CD_00CF_SELECT_SheetInsideOUTData_COUNT - 1
                FpSpread_SheetOUTIO.Rows(i).Visible = False
            Next i
        Else
            For i = NEWSIG_00CD_00CF_IO_SheetInsideOUTData To NEWSIG_00CD_00CF_IO_SheetInsideOUTData + NEWSIG_00CD_00CF_SELECT_SheetInsideOUTData_COUNT - 1
                FpSpread_SheetOUTIO.Rows(i).Visible = True
            Next i
        End If

        ' Only for Handy2000, INIO row 26 is hidden. For other controllers this row is left as it
        ' is.
        If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000 Then
            FpSpread_SheetINIO.Rows(26).Visible = False
        End If

        ' For Handy2000CordLess, INIO rows 4 and 19 and the IrDA error row are always hidden. INIO
        ' row 20 and the strobe answer row are left as they are when fieldbus is available.
        If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
            FpSpread_SheetINIO.Rows(4).Visible = False
            FpSpread_SheetINIO.Rows(19).Visible = False
            '-- fieldbusではHandy2000無線でも表示できる
            If GL_System.Project(PIdx).IsFieldBusAvailable = False Then
                FpSpread_SheetINIO.Rows(20).Visible = False
            End If
            If GL_System.Project(PIdx).IsFieldBusAvailable = False Then
                FpSpread_SheetOUTIO.Rows(VIN_STROBE_ANS_LINE_SheetOutsideOUTIO).Visible = False
            End If
            FpSpread_SheetOUTIO.Rows(IrDA_COMM_ERROR_LINE_SheetOutsideOUTIO).Visible = False
        End If

        '入力ポート
        ncnt = 0
        ' tblIn holds the input arrays end to end: 0-15 CNTIN01, 16-19 EXIN01, 20-35 RMIN01, 36-41
        ' TCU_IN01, 42-65 TCU_EXIN01 and 66-68 TCU_SW1, 69 entries in all. ioAssignGet reads them
        ' back in this exact order, so the two methods must change together.
        For i = 0 To 15
            tblIn(ncnt) = io.IO_ALLOCATION_CNTIN01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 3
            tblIn(ncnt) = io.IO_ALLOCATION_EXIN01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 15
            tblIn(ncnt) = io.IO_ALLOCATION_RMIN01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 5
            tblIn(ncnt) = io.IO_ALLOCATION_TCU_IN01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 23
            tblIn(ncnt) = io.IO_ALLOCATION_TCU_EXIN01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 2
            tblIn(ncnt) = io.IO_ALLOCATION_TCU_SW1(i)
            ncnt = ncnt + 1
        Next i

        With FpSpread_SheetIN
            Dim data As DefaultSheetDataModel
            data = .Models.Data
            Dim style As DefaultSheetStyleModel
            style = .Models.Style
            Dim myStyleInfo As StyleInfo
            ' Code 0 means unassigned, so the cell shows ghd_VIO_IN(0) and is locked. Any other
            ' code shows its name from GetVirtualSignalName(0, code) and is editable.
            For i = 0 To ncnt - 1
                myStyleInfo = style.GetCompositeInfo(i, 0, 0, Nothing)
                If tblIn(i) <> 0 Then
                    data.SetValue(i, 0, GetVirtualSignalName(0, tblIn(i)))
                    myStyleInfo.Locked = False
                Else
                    data.SetValue(i, 0, ghd_VIO_IN(0))
                    myStyleInfo.Locked = True
                End If
                ' The row whose index equals IMG_IDX_V_LINE_ON is made unfocusable and blue, even
                ' when its cell is unlocked.
                If inKotei(i) = True Then
                    myStyleInfo.CanFocus = False
                    myStyleInfo.ForeColor = Color.Blue              ' かなめ行
                End If
                style.SetDirectInfo(i, 0, myStyleInfo)
            Next i
        End With


        '出力ポート
        ncnt = 0
        ' tblOut holds the output arrays end to end: 0-15 CNTOUT01, 16-17 RY01, 18-33 RMOUT01,
        ' 34-39 TCU_OUT01, 40-63 TCU_EXOUT01 and 64-66 TCU_LED1, 67 entries in all.
        For i = 0 To 15
            tblOut(ncnt) = io.IO_ALLOCATION_CNTOUT01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 1
            tblOut(ncnt) = io.IO_ALLOCATION_RY01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 15
            tblOut(ncnt) = io.IO_ALLOCATION_RMOUT01(i)          ' 0-15
            ncnt = ncnt + 1
        Next i
        For i = 0 To 5
            tblOut(ncnt) = io.IO_ALLOCATION_TCU_OUT01(i)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 23
            tblOut(ncnt) = io.IO_ALLOCATION_TCU_EXOUT01(i)      ' 0-23
            ncnt = ncnt + 1
        Next i
        For i = 0 To 2
            tblOut(ncnt) = io.IO_ALLOCATION_TCU_LED1(i)
            ncnt = ncnt + 1
        Next i

        With FpSpread_SheetOUT
            Dim data As DefaultSheetDataModel
            data = .Models.Data
            Dim style As DefaultSheetStyleModel
            style = .Models.Style
            Dim myStyleInfo As StyleInfo
            For i = 0 To ncnt - 1
                myStyleInfo = style.GetCompositeInfo(i, 0, 0, Nothing)
                ' The same rule as for inputs applies, using kind 1 for names. No fixed-row check
                ' is made on the output sheet.
                If tblOut(i) <> 0 Then
                    data.SetValue(i, 0, GetVirtualSignalName(1, tblOut(i)))
                    myStyleInfo.Locked = False
                Else
                    data.SetValue(i, 0, ghd_VIO_OUT(0))
                    myStyleInfo.Locked = True
                End If
                style.SetDirectInfo(i, 0, myStyleInfo)
            Next i
        End With
    End Sub
#End Region


#Region "シートメモリに対する操作(Put, Get, ...)"
    ''' <summary>
    ''' Writes tblIn and tblOut back into io using the same offsets as ioAssignPut, and sets
    ''' io.Update to 1 when any slot differs. It never clears Update, so a value of 1 set earlier
    ''' stays.
    ''' </summary>
    Private Sub ioAssignGet(ByRef io As STR_IOASSIGN)
        Dim i As Integer
        Dim ncnt As Integer
        ' ncnt is the running index into tblIn and advances once per slot across all sections, so
        ' each section continues where the previous one ended.
        ncnt = 0

        '入力ポート
        For i = 0 To 15
            If io.IO_ALLOCATION_CNTIN01(i) <> tblIn(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_CNTIN01(i) = tblIn(ncnt)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 3
            If io.IO_ALLOCATION_EXIN01(i) <> tblIn(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_EXIN01(i) = tblIn(ncnt)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 15
            If io.IO_ALLOCATION_RMIN01(i) <> tblIn(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_RMIN01(i) = tblIn(ncnt)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 5
            If io.IO_ALLOCATION_TCU_IN01(i) <> tblIn(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_TCU_IN01(i) = tblIn(ncnt)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 23
            If io.IO_ALLOCATION_TCU_EXIN01(i) <> tblIn(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_TCU_EXIN01(i) = tblIn(ncnt)
            ncnt = ncnt + 1
        Next i
        For i = 0 To 2
            If io.IO_ALLOCATION_TCU_SW1(i) <> tblIn(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_TCU_SW1(i) = tblIn(ncnt)
            ncnt = ncnt + 1
        Next i

        '出力ポート
        ncnt = 0
        ' The index restarts at 0 because tblOut is a separate table with its own layout.
        For i = 0 To 15
            If io.IO_ALLOCATION_CNTOUT01(i) <> tblOut(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_CNTOUT01(i) = tblOut(ncnt)
            ncnt = ncnt + 1
        Next i

        For i = 0 To 1
            If io.IO_ALLOCATION_RY01(i) <> tblOut(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_RY01(i) = tblOut(ncnt)
            ncnt = ncnt + 1
        Next i

        For i = 0 To 15
            If io.IO_ALLOCATION_RMOUT01(i) <> tblOut(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_RMOUT01(i) = tblOut(ncnt)
            ncnt = ncnt + 1
        Next i

        For i = 0 To 5
            If io.IO_ALLOCATION_TCU_OUT01(i) <> tblOut(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_TCU_OUT01(i) = tblOut(ncnt)
            ncnt = ncnt + 1
        Next i

        For i = 0 To 23
            If io.IO_ALLOCATION_TCU_EXOUT01(i) <> tblOut(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_TCU_EXOUT01(i) = tblOut(ncnt)
            ncnt = ncnt + 1
        Next i

        For i = 0 To 2
            If io.IO_ALLOCATION_TCU_LED1(i) <> tblOut(ncnt) Then
                io.Update = 1
            End If
            io.IO_ALLOCATION_TCU_LED1(i) = tblOut(ncnt)
            ncnt = ncnt + 1
        Next i
    End Sub
#End Region


#Region "LostFocus"

    ''' <summary>
    ''' ロストフォーカス時の処理
    ''' </summary>
    ''' <returns>True:リロード実施をしても問題ない False:データ未保存</returns>
    ''' <remarks></remarks>
    Private Function IOAssign_LostFocus() As Boolean
        ' Returns True when nothing has changed (chgMsgOn False). It also returns True when the
        ' user answers Yes to message 44, in which case IOAssign_Load reloads and discards the
        ' edits. Any other answer returns False, so the caller keeps the unsaved data.
        Dim bRet As Boolean = True
        '-- Lost Focus Process
        If chgMsgOn = True Then
            If gMsgOut(44, "") <> vbYes Then
                bRet = False
            Else
                IOAssign_Load()
            End If
        End If

        Return bRet
    End Function
#End Region


End Class
