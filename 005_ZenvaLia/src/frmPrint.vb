' Print dialog that, when OK is pressed, writes each selected parameter category for the chosen
' spindle to a temp .dat file through the PrintDataOut* generators and hands each file to
' PrintPreviewProc. The job grid FpSpread_SheetJOB is rebuilt from the spindle's JobUse or
' TraceJobUse flags whenever the job radio buttons or the spindle combo change. Its check cells,
' and the "all" check in cell (0,1), decide which jobs printExec prints. PIdx picks the project
' for every lookup. hd supplies the grid's header and checkbox caption, and the rebuild from the
' combo is skipped while hd is Nothing.
Option Explicit On

Imports System.Drawing.Printing
Imports FarPoint.Win.Spread

Public Class frmPrint

    ''' <summary>
    ''' Index into GL_System.Project used by every lookup and generator call in this form, so it
    ''' must be set before the form is used.
    ''' </summary>
    Public PIdx As Integer
    ''' <summary>
    ''' Header texts for the job grid: hd(0) goes into cell (0,0) and hd(2) becomes the checkbox
    ''' caption.
    ''' </summary>
    Dim hd() As String

    Private _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
        ' Load is wired here with AddHandler rather than a Handles clause.
        AddHandler Me.Load, AddressOf frmPrint_Load
    End Sub

    '******************************************************************************
    '　機能： OK ボタンの処理
    '　入力： なし
    '　出力： なし
    '　備考： なし
    '******************************************************************************
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Stops with message 3 when no spindle is chosen. A fresh PrintDocument takes the system's
        ' default printer settings, so the second check stops with message 48 when those settings
        ' do not report a default printer. The Boolean returned by printExec is not used.
        Dim prtDoc As PrintDocument
        'プリンタの初期設定
        If ComboBoxNumber.SelectedIndex = -1 Then
            gMsgOut(3, "")
            Exit Sub
        End If

        prtDoc = New System.Drawing.Printing.PrintDocument

        If prtDoc.PrinterSettings.IsDefaultPrinter = False Then
            gMsgOut(48, "")
            Exit Sub
        End If

        ' The combo text is a spindle ID, not a list position; printExec converts it to an index
        ' itself.
        printExec(Val(ComboBoxNumber.Text))

    End Sub

    '******************************************************************************
    '　機能： 印刷関数(全部)
    '　入力： int id                 : スピンドルID
    '　出力： true / false           : 成功/失敗
    '******************************************************************************
    Private Function printExec(id As Integer) As Boolean
        ' Runs the categories in a fixed order: system, socket tray, job or trace job, program,
        ' multichannel, tool, I/O, result items, VIN, fieldbus. The result is i_bWork from the
        ' last generator that ran, so it reports only that call, and it is False when no generator
        ' ran at all.
        Dim i_bWork As Boolean
        Dim i As Integer
        Dim j_cnt, j As Integer
        Dim l_cnt As Boolean
        Dim ll_cnt As Integer
        Dim row, col As Integer
        Dim lflag As Boolean
        Dim lflagCur As Boolean
        Dim JobParaData() As Integer
        Dim JOB_PARA_MAX As Integer

        ' p is the spindle's position in Spindle(), which every generator call below takes instead
        ' of the ID.
        Dim p As Integer = GetSpindleIDToIdx(GL_System.Project(PIdx), id)

        '改頁フラグ初期値設定'
        If CheckBoxPre.Checked = True Then
            ' A checked CheckBoxPre clears the page-break flag that is handed to PrintPreviewProc
            ' throughout.
            lflag = False
        Else
            lflag = True
        End If

        Dim ret As Boolean
        Dim nameSys As String

        'システムパラメータ印刷'
        If CheckBoxSys.Checked = True Then
            ' Single-file categories pass True as the third argument and ignore PrintPreviewProc's
            ' result.
            i_bWork = PrintDataOutSysPara(GL_System.Project(PIdx), p)
            If i_bWork Then
                nameSys = GetBRIRITECSystemPath("\Temp") & "\Print_SystemParameter.dat"
                PrintPreviewProc(nameSys, lflag, True, 1)
            End If
        End If

        'Socketパラメータ印刷'
        Dim nameSocket As String
        If CheckBoxSocketTray.Checked Then
            i_bWork = PrintDataOutSocketTray(GL_System.Project(PIdx), p)
            If i_bWork Then
                nameSocket = GetBRIRITECSystemPath("\Temp") & "\Print_SocketTrayParameter.dat"
                PrintPreviewProc(nameSocket, lflag, True, 1)
            End If
        End If

        'JOBパラメータ印刷'
        prtWidthSet()
        ' Width handed to PrintDataOutJobPara. It also sizes each batch: j_cnt =
        ' Fix(PRT_MAX_COULMN / 26) - 1, so a width of 130 would give 4 jobs per batch. prtWidthSet
        ' runs first so the width is set before this division.
        JOB_PARA_MAX = 26
        If RadioButtonJobParameter.Checked Then

            j_cnt = Fix(PRT_MAX_COULMN / JOB_PARA_MAX) - 1
            i = 1
            ' ReDim gives j_cnt + 1 zeroed slots. Batches flush when j reaches j_cnt, so only
            ' indices 0 to j_cnt - 1 get job numbers, and a zero marks an unused slot.
            ReDim JobParaData(j_cnt)
            For ll_cnt = 0 To UBound(JobParaData) - 1
                JobParaData(ll_cnt) = 0
            Next ll_cnt
            Dim name As String
            ' When the "all" cell (0,1) is checked, the spindle's JobUse flags choose the jobs and
            ' the grid checks are ignored. Entries are 1-based job numbers (col + 1).
            If FpSpread_SheetJOB.Cells(0, 1).Value = True Then

                lflagCur = lflag
                l_cnt = False
                j = 0
                For col = 0 To 98
                    If GL_System.Project(PIdx).Spindle(p).JobUse(col) = 1 Then
                        JobParaData(j) = col + 1

                        j = j + 1
                        ' A full batch is written and printed, then the buffer is cleared and j
                        ' restarts at 0 for the next batch.
                        If j >= j_cnt Then
                            i_bWork = PrintDataOutJobPara(GL_System.Project(PIdx), p, JobParaData, JOB_PARA_MAX)
                            If i_bWork Then
                                name = GetBRIRITECSystemPath("\Temp") & "\Print_Job.dat"
                                ' With PRINT_PRE = 0, only the first successful print of the
                                ' category gets lflagCur; later ones get False. A failed print
                                ' sets l_cnt and ends the category. Otherwise every print gets
                                ' lflag and its result is ignored.
                                If GL_StartIni.PRINT_PRE = 0 Then
                                    ret = PrintPreviewProc(name, lflagCur, False, 1)
                                    If ret Then
                                        lflagCur = False
                                    Else
                                        l_cnt = True
                                        Exit For
                                    End If
                                Else
                                    ret = PrintPreviewProc(name, lflag, False, 1)
                                End If
                            End If
                            For ll_cnt = 0 To UBound(JobParaData) - 1
                                JobParaData(ll_cnt) = 0
                            Next ll_cnt
                            j = 0
                        End If
                    End If
                Next col
            Else
                lflagCur = lflag
                l_cnt = False '改ページフラグクリア
                i = 1
                j = 0
                ' Job n sits at row ((n-1) Mod 5) + 1 and check column ((n-1) \ 5) * 2 + 1.
                ' Walking rows inside odd columns therefore counts i upward in job order. For
                ' example, job 7 is at row 2, column 3.
                For col = 1 To 39 Step 2
                    For row = 1 To 5
                        If FpSpread_SheetJOB.Cells(row, col).Value = True Then

                            JobParaData(j) = i

                            j = j + 1
                            If j >= j_cnt Then
                                i_bWork = PrintDataOutJobPara(GL_System.Project(PIdx), p, JobParaData, JOB_PARA_MAX)
                                If i_bWork Then
                                    name = GetBRIRITECSystemPath("\Temp") & "\Print_Job.dat"
                                    If GL_StartIni.PRINT_PRE = 0 Then
                                        ret = PrintPreviewProc(name, lflagCur, False, 1)
                                        If ret Then
                                            lflagCur = False
                                        Else
                                            l_cnt = True
                                            ' This Exit For leaves only the row loop; the l_cnt
                                            ' test after Next row then leaves the column loop too.
                                            Exit For
                                        End If
                                    Else
                                        ret = PrintPreviewProc(name, lflag, False, 1)
                                    End If
                                End If

                                For ll_cnt = 0 To UBound(JobParaData) - 1
                                    JobParaData(ll_cnt) = 0
                                Next ll_cnt
                                j = 0
                            End If
                        End If
                        i = i + 1
                    Next row
                    If l_cnt Then Exit For
                    '改ページフラグが立っていれば終了
                Next col

            End If

            ' Flushes a partly filled batch unless a failed print already stopped the category.
            If j <> 0 And Not l_cnt Then '印刷残りがあれば
                i_bWork = PrintDataOutJobPara(GL_System.Project(PIdx), p, JobParaData, JOB_PARA_MAX)
                If i_bWork Then

                    name = GetBRIRITECSystemPath("\Temp") & "\Print_Job.dat"
                    If GL_StartIni.PRINT_PRE = 0 Then
                        ret = PrintPreviewProc(name, lflagCur, False, 1)
                        If ret Then
                            lflagCur = False
                        Else
                            l_cnt = True
                        End If
                    Else
                        ret = PrintPreviewProc(name, lflag, False, 1)
                    End If
                End If
            End If

        Else '//TraceJobPara

            ' Trace jobs are not batched: each selected trace job number is collected first and
            ' then generated and printed on its own.
            lflagCur = lflag
            l_cnt = False '改ページフラグクリア
            i = 1
            j = 0
            ' Starts with 100 slots, but the first ReDim Preserve shrinks it to one, so afterwards
            ' it holds exactly j entries.
            Dim JobParaDataTrc(99) As Integer
            If FpSpread_SheetJOB.Cells(0, 1).Value = True Then

                For col = 0 To 98
                    If GL_System.Project(PIdx).Spindle(p).TraceJobUse(col) = 1 Then
                        ReDim Preserve JobParaDataTrc(j)
                        JobParaDataTrc(j) = i
                        j = j + 1
                    End If
                    ' i advances for every slot, checked or not, so it stays the 1-based number of
                    ' the current trace job in both branches.
                    i = i + 1
                Next col
            Else
                For col = 1 To 39 Step 2
                    For row = 1 To 5
                        If FpSpread_SheetJOB.Cells(row, col).Value = True Then
                            ReDim Preserve JobParaDataTrc(j)
                            JobParaDataTrc(j) = i
                            j = j + 1
                        End If
                        i = i + 1
                    Next row
                Next col
            End If

            ' After a failed print, l_cnt makes the remaining iterations do nothing instead of
            ' leaving the loop.
            For col = 0 To j - 1
                If Not l_cnt Then
                    i_bWork = PrintDataOutTraceJobPara(GL_System.Project(PIdx), p, JobParaDataTrc(col))
                    If i_bWork Then
                        Dim name As String
                        name = GetBRIRITECSystemPath("\Temp") & "\Print_TraceJob.dat"
                        If GL_StartIni.PRINT_PRE = 0 Then
                            ret = PrintPreviewProc(name, lflagCur, False, 1)
                            If ret Then
                                lflagCur = False
                            Else
                                l_cnt = True
                            End If
                        Else
                            ret = PrintPreviewProc(name, lflag, False, 1)
                        End If
                    End If
                End If
            Next col
        End If

        'プログラムパラメータ印刷'
        If FpSpread_SheetCH.Cells(0, 1).Value = True Then
            ' Each category resets lflagCur to lflag and clears l_cnt, so a failure in one
            ' category does not stop the next. With "all" checked, channels with ChUse = 1 and
            ' iChannel = 0 are printed, passing the 0-based channel index.
            lflagCur = lflag
            l_cnt = False
            For col = 0 To 98
                If GL_System.Project(PIdx).Spindle(p).ChUse(col) = 1 And GL_System.Project(PIdx).Spindle(p).MuChPara(col).iChannel = 0 Then
                    i_bWork = PrintDataOutProgPara(GL_System.Project(PIdx), p, col)
                    If i_bWork Then
                        Dim name As String
                        name = GetBRIRITECSystemPath("\Temp") & "\Print_ProgramParameter.dat"
                        If GL_StartIni.PRINT_PRE = 0 Then
                            ret = PrintPreviewProc(name, lflagCur, False, 1)
                            If ret Then
                                lflagCur = False
                            Else
                                l_cnt = True
                            End If
                        Else
                            ret = PrintPreviewProc(name, lflag, False, 1)
                        End If
                    End If
                End If
            Next col
        Else
            lflagCur = lflag
            l_cnt = False
            For col = 0 To 98
                ' Same grid layout as the job sheet with a 0-based index: channel 12 is read from
                ' row 3, column 5.
                If FpSpread_SheetCH.Cells(((col Mod 5) + 1), ((col \ 5) * 2) + 1).Value = True Then
                    i_bWork = PrintDataOutProgPara(GL_System.Project(PIdx), p, col)
                    If i_bWork Then
                        Dim name As String
                        name = GetBRIRITECSystemPath("\Temp") & "\Print_ProgramParameter.dat"
                        If GL_StartIni.PRINT_PRE = 0 Then
                            ret = PrintPreviewProc(name, lflagCur, False, 1)
                            If ret Then
                                lflagCur = False
                            Else
                                l_cnt = True
                            End If
                        Else
                            ret = PrintPreviewProc(name, lflag, False, 1)
                        End If
                    End If
                End If
            Next col
        End If

        If FpSpread_SheetMulti.Cells(0, 1).Value = True Then
            lflagCur = lflag
            l_cnt = False
            For col = 0 To 98
                ' The multichannel sheet takes channels whose iChannel is 1, and its generator is
                ' given PIdx rather than the project object.
                If GL_System.Project(PIdx).Spindle(p).ChUse(col) = 1 And GL_System.Project(PIdx).Spindle(p).MuChPara(col).iChannel = 1 Then
                    i_bWork = PrintDataOutMultiPara(PIdx, p, col)
                    If i_bWork Then
                        Dim name As String
                        name = GetBRIRITECSystemPath("\Temp") & "\Print_MultiChannelParameter.dat"
                        If GL_StartIni.PRINT_PRE = 0 Then
                            ret = PrintPreviewProc(name, lflagCur, False, 1)
                            If ret Then
                                lflagCur = False
                            Else
                                l_cnt = True
                            End If
                        Else
                            ret = PrintPreviewProc(name, lflag, False, 1)
                        End If
                    End If
                End If
            Next col
        Else
            lflagCur = lflag
            l_cnt = False
            For col = 0 To 98
                If FpSpread_SheetMulti.Cells(((col Mod 5) + 1), ((col \ 5) * 2) + 1).Value = True Then
                    i_bWork = PrintDataOutMultiPara(PIdx, p, col)
                    If i_bWork Then
                        Dim name As String
                        name = GetBRIRITECSystemPath("\Temp") & "\Print_MultiChannelParameter.dat"
                        If GL_StartIni.PRINT_PRE = 0 Then
                            ret = PrintPreviewProc(name, lflagCur, False, 1)
                            If ret Then
                                lflagCur = False
                            Else
                                l_cnt = True
                            End If
                        Else
                            ret = PrintPreviewProc(name, lflag, False, 1)
                        End If
                    End If
                End If
            Next col
        End If
        Dim nameTool As String
        If CheckBoxTool.Checked = True Then
            'ツールパラメータ印刷'
            i_bWork = PrintDataOutToolPara(GL_System.Project(PIdx), p)
            If i_bWork Then
                nameTool = GetBRIRITECSystemPath("\Temp") & "\Print_SystemInfomation.dat"
                PrintPreviewProc(nameTool, lflag, True, 1)
            End If
        End If

        'I/O割付
        If CheckBoxIO.Checked = True Then
            i_bWork = PrintDataOutIOAssign(GL_System.Project(PIdx), p)
            If i_bWork Then
                Dim namePrt As String
                namePrt = GetBRIRITECSystemPath("\Temp") & "\Print_IOAssign.dat"
                PrintPreviewProc(namePrt, lflag, True, 1)
            End If
        End If

        '締付結果選択項目'
        Dim nameAssign As String
        If CheckBoxAssign.Checked Then
            i_bWork = PrintDataOutResultAssign(GL_System.Project(PIdx), p)
            If i_bWork Then
                nameAssign = GetBRIRITECSystemPath("\Temp") & "\Print_FasteningResultItemAssign.dat"
                PrintPreviewProc(nameAssign, lflag, True, 1)
            End If
        End If

        'VIN割付'
        Dim nameVIN As String
        If CheckBoxVIN.Checked = True Then
            i_bWork = PrintDataOutIDAssign(GL_System.Project(PIdx), PIdx, p)
            If i_bWork Then
                nameVIN = GetBRIRITECSystemPath("\Temp") & "\Print_VINFunctionAssign.dat"
                PrintPreviewProc(nameVIN, lflag, True, 1)
            End If
        End If


        If CheckBoxFieldBus.Checked = True Then
            ' RadioButtonFieldBusHex is passed as a flag, so the fieldbus output format follows
            ' that radio button.
            i_bWork = PrintDataOutFieldBus(GL_System.Project(PIdx), p, RadioButtonFieldBusHex.Checked)
            If i_bWork Then
                Dim nameFieldBus As String
                nameFieldBus = GetBRIRITECSystemPath("\Temp") & "\Print_FieldbusIOAssign.dat"
                PrintPreviewProc(nameFieldBus, lflag, True, 1)
            End If
        End If

        Return i_bWork
    End Function

    '******************************************************************************
    '　機能：jobParameter変更イベント
    '　入力：なし
    '　出力：なし
    '　備考：なし
    '******************************************************************************
    Private Sub RadioButtonJobParameter_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonJobParameter.CheckedChanged
        ' Both radio buttons raise CheckedChanged when the selection moves, so rebuilding only on
        ' the newly checked one keeps the grid from being built twice.
        If RadioButtonJobParameter.Checked = True Then
            Call SheetJOBSetJobParameterSelect()
        End If
    End Sub

    '******************************************************************************
    '　機能：traceJobParameter変更イベント
    '　入力：なし
    '　出力：なし
    '　備考：なし
    '******************************************************************************
    Private Sub RadioButtonTraceJobParameter_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonTraceJobParameter.CheckedChanged
        If RadioButtonTraceJobParameter.Checked = True Then
            Call SheetJOBSetTraceJobParameterSelect()
        End If
    End Sub

    '******************************************************************************
    '　機能：JOBパラメータ設定
    '　入力：なし
    '　出力：なし
    '　備考：なし
    '******************************************************************************
    Private Sub SheetJOBSetJobParameterSelect()
        ' Rebuilds the job grid as one header row plus 5 rows, with a number column and a check
        ' column for each group of 5 jobs. It resets every check, including the "all" cell, and
        ' locks the checks of jobs whose JobUse flag for the chosen spindle is not 1.
        Dim i, MaxCol, col, Row As Integer

        Const MAX_PARA As Integer = 5

        With FpSpread_SheetJOB
            Dim d As Model.DefaultSheetDataModel = CType(.Models.Data, Model.DefaultSheetDataModel)
            Dim m As Model.DefaultSheetStyleModel = CType(.Models.Style, Model.DefaultSheetStyleModel)
            Dim style1 As CellType.CheckBoxCellType = CType(.Cells(1, 1).CellType, CellType.CheckBoxCellType)
            style1.Caption = CType(hd(2), String)

            'シートサイズ設定 
            MaxCol = MAX_PARA
            .Cells.Item(0, 0).Text = hd(0)
            .RowCount = MaxCol + 1
            ' 100 / 5 is floating division, and the result 20 * 2 = 40 columns covers 20
            ' number/check pairs.
            .ColumnCount = (100 / MaxCol) * 2

            ' Clears the "all" check so a rebuilt grid starts with nothing selected.
            d.SetValue(0, 1, 0)
            Dim spdlIdx As Integer = SelectedSpindleIdx()
            For i = 0 To 98
                Row = (i Mod 5) + 1
                col = (i \ 5) * 2
                ' Copies the 1-row by 2-column style block at (1,0)-(1,1) onto this job's pair, so
                ' row 1 is the template and must already carry the checkbox cell type in column 1.
                m.Copy(1, 0, Row, col, 1, 2)
                d.SetValue(Row, col, i + 1)
                col = col + 1
                If (GL_System.Project(PIdx).Spindle(spdlIdx).JobUse(i) = 1) Then
                    .Cells.Item(Row, col).CanFocus = True
                    .Cells(Row, col).Locked = False
                Else
                    .Cells.Item(Row, col).CanFocus = False
                    .Cells(Row, col).Locked = True
                End If
                ' A check is cleared even when its cell is locked, so a job the spindle does not
                ' use can never stay selected.
                d.SetValue(Row, col, 0)
            Next
        End With

    End Sub

    '******************************************************************************
    '　機能：traceJOBパラメータ設定
    '　入力：なし
    '　出力：なし
    '　備考：なし
    '******************************************************************************
    Private Sub SheetJOBSetTraceJobParameterSelect()
        ' Same layout and reset as SheetJOBSetJobParameterSelect, but cells are locked from the
        ' spindle's TraceJobUse flags, so the sheet offers trace jobs.
        Dim i, MaxCol, col, Row As Integer
        Const MAX_PARA As Integer = 5
        With FpSpread_SheetJOB
            Dim d As Model.DefaultSheetDataModel = CType(.Models.Data, Model.DefaultSheetDataModel)
            Dim m As Model.DefaultSheetStyleModel = CType(.Models.Style, Model.DefaultSheetStyleModel)
            Dim style1 As CellType.CheckBoxCellType = CType(.Cells(1, 1).CellType, CellType.CheckBoxCellType)
            style1.Caption = CType(hd(2), String)

            'シートサイズ設定 
            MaxCol = MAX_PARA
            .Cells.Item(0, 0).Text = hd(0)
            .RowCount = MaxCol + 1
            .ColumnCount = (100 / MaxCol) * 2
            d.SetValue(0, 1, 0)
            Dim spdlIdx As Integer = SelectedSpindleIdx()
            For i = 0 To 98
                Row = (i Mod 5) + 1
                col = (i \ 5) * 2
                m.Copy(1, 0, Row, col, 1, 2)
                d.SetValue(Row, col, i + 1)
                col = col + 1
                If (GL_System.Project(PIdx).Spindle(spdlIdx).TraceJobUse(i) = 1) Then
                    .Cells.Item(Row, col).CanFocus = True
                    .Cells(Row, col).Locked = False
                Else
                    .Cells.Item(Row, col).CanFocus = False
                    .Cells(Row, col).Locked = True
                End If
                d.SetValue(Row, col, 0)
            Next
        End With
    End Sub

    '******************************************************************************
    '　機能：軸(SPD)番号変更イベント
    '　入力：なし
    '　出力：なし
    '　備考：なし
    '******************************************************************************
    Private Sub ComboBoxNumber_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxNumber.SelectedIndexChanged
        ' Socket tray output is offered only for the first combo entry, and only when the project
        ' supports it. Any other entry unchecks and disables it. When the first entry is chosen
        ' but the project lacks support, the box keeps its previous state.
        If ComboBoxNumber.SelectedIndex = 0 Then
            If GL_System.Project(PIdx).IsSocketTrayAvailable Then
                CheckBoxSocketTray.Enabled = True
            End If
        Else
            CheckBoxSocketTray.Checked = False
            CheckBoxSocketTray.Enabled = False
        End If
        ' Rebuild the job grid so its enabled items follow the chosen spindle.
        If hd IsNot Nothing Then
            ' The grid builders index hd, so this rebuild is skipped while hd is Nothing.
            If RadioButtonJobParameter.Checked Then
                Call SheetJOBSetJobParameterSelect()
            ElseIf RadioButtonTraceJobParameter.Checked Then
                Call SheetJOBSetTraceJobParameterSelect()
            End If
        End If
    End Sub

    ' Index into Spindle() of the spindle chosen in the combo box, or 0 when none is chosen.
    Private Function SelectedSpindleIdx() As Integer
        ' Both no selection and an unknown ID fall back to index 0, so the grid builders never
        ' index Spindle(-1).
        If ComboBoxNumber.SelectedIndex = -1 Then Return 0
        Dim idx As Integer = GetSpindleIDToIdx(GL_System.Project(PIdx), Val(ComboBoxNumber.Text))
        If idx = -1 Then Return 0
        Return idx
    End Function
End Class
