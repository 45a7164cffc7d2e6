' Saves a measured torque curve as a CSV file, prints the monitor chart with a table of results,
' maps arrow-key shortcuts to the cursor buttons, and rebuilds the view when the result assignment
' changes. newCurveDataWrite decides from the save switch and the result bits whether to write. It
' then writes, in order: header lines, a data line, trace info, a sample count and one line per
' sample. Printing goes ButtonPri_Click, then MoniterGraphPrint, then PrintDataOutGraph, then
' PrintOutMultiYoko, with a temporary BMP of the chart that is deleted afterwards. These routines
' share form state: PIdx, SIdx, selectResultAssign, SheetAssign, cUnit and the selection and
' cursor fields, and ButtonAssign_Click replaces or resets that state.
Option Strict Off
Option Explicit On

Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlCommon
Imports System.Math
Imports ZenvaLia.MdlHNRData

Imports System.Drawing
Imports System.Windows.Forms

Imports System.IO

Imports ZenvaLia.MdlHNRHeader.DR_PROBE
Imports ZenvaLia.MdlHNRHeader.DR_PICTURE
Imports ZenvaLia.MdlHNRHeader.DR_PICTUREMOWA
Imports ZenvaLia.MdlHNRHeader.DR_ASSIGN
Imports ZenvaLia.MdlHNRCommon.DR_GMF
Imports System.Text
Imports ZenvaLia.MdlHNRHeader.DR_SUPERVISOR
Imports ZenvaLia.MdlHNRPrn

Imports C1.Win.C1Chart
Imports ZenvaLia.MdlHNRHeader.DR_USER

Imports Hnr2K
Imports System.Threading.Thread
Imports C1.C1Excel
Imports ZenvaLia.MdlHNRHeader.DR_RESULT
Imports ZenvaLia.MdlHNRHeader.DR_RESULTASSIGN
Imports ZenvaLia.MdlHNRData.DR_WAVEFORMHEADER
Imports ZenvaLia.MdlHNRData.DR_CCW
Imports Microsoft.VisualBasic.PowerPacks
Imports C1.Win.C1Chart.Editor
Imports System.Resources
Imports System.Reflection
Imports Microsoft.Win32
Imports Modbus
Imports ZenvaLia.MdlHNRPrn.DR_TORQUECURVEA

Partial Public Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form


    '''新波形データの受信（計測後）
    Private Sub newCurveDataWrite(ByVal id As Integer, ByVal assign As STR_RESULTASSIGN, ByVal newData As String, _
                                   ByRef trqY() As Double, _
                                   ByRef timeX() As Double, _
                                   ByRef angX() As Double, _
                                   ByRef curXY() As Double, _
                                   ByVal newInfo As mbTrqCurve.TrcInfoEntity)
        Dim DataMax As Integer
        Dim DataLine As String
        Dim DataMaxA As Integer
        Dim idx As Integer
        Dim TrcInfoStr As String
        Dim datasw As Boolean


        ''''---Folder先を見て書き込み歩数分のデータを取得し、テキストデータを作成する
        DataMaxA = assign.DataA.Length

        '''データファイル名の作成

        ''--波形情報の作成[18]
        TrcInfoStr = MdlHNRCommon.TrcInfoToString(newInfo)

        'DC_SAVE_SW=0:常にデータファイル書込み
        '         1:OK-NGデータのみ書込み
        datasw = False
        ' With the switch at 0 every curve is written; with any other value only curves whose
        ' ResultBit passes CheckNG are written, and otherwise the method does nothing at all.
        If GL_System.Project(PIdx).iniFile.DC_SAVE_SW = 0 Then
            datasw = True
        Else
            If CheckNG(newInfo.ResultBit) Then
                datasw = True
            End If
        End If

        If datasw = True Then   'Status write
            Dim nowTime As DateTime = newInfo.YMDhms

            Dim FullPath As String
            Dim WriteCheck As Boolean
            Dim writeHeader As String
            Dim fileerr As System.Exception
            Dim fileWriter As IO.StreamWriter
            Dim desc As String

            writeHeader = ""

            ''''---Create a data file name
            desc = GL_System.Project(PIdx).iniFile.DC_FOLDER
            ' Adding a trailing backslash before GetDirectoryName makes it return the folder
            ' itself, and the backslash is then restored, e.g. "D:\Data" becomes "D:\Data\" both
            ' with and without an original trailing separator.
            If Microsoft.VisualBasic.Right(desc, 1) <> "\" Then desc = desc & "\"
            desc = IO.Path.GetDirectoryName(desc)
            If Microsoft.VisualBasic.Right(desc, 1) <> "\" Then desc = desc & "\"
            Dim spS As String = ""
            ' A spindle suffix is added only for multi-spindle projects, e.g. id 3 gives "_03", so
            ' files from several spindles in the same second get different names.
            If GL_System.Project(PIdx).SpindleCnt <> 1 Then
                spS = "_" + id.ToString("00")
            End If

            ''''Change VIN function
            If (GL_System.Project(PIdx).iniFile.DC_VIN_SW = 1) And (Not (newInfo.IdNumber.Trim(ControlChars.NullChar) = "")) Then
                ' The ID number is used only when the switch is on and it is not blank once NUL
                ' padding is trimmed, giving "<header>_<id>_yyyy-MM-dd-HHmmss<suffix>.csv";
                ' otherwise the ID part and its underscore are left out.
                FullPath = desc & GL_System.Project(PIdx).iniFile.DC_HEADER & "_" + newInfo.IdNumber.Trim(ControlChars.NullChar) & "_" & nowTime.ToString("yyyy-MM-dd-HHmmss") & spS & ".csv"
            Else
                FullPath = desc & GL_System.Project(PIdx).iniFile.DC_HEADER & nowTime.ToString("yyyy-MM-dd-HHmmss") & spS & ".csv"
            End If

            ' False is passed as the append flag, so an existing file with the same name is
            ' overwritten. Because the flag stays False, the header block below is written every
            ' time.
            WriteCheck = False
            ''''Open a file
            Try
                fileWriter = New IO.StreamWriter(FullPath, WriteCheck, System.Text.Encoding.Default)
            Catch ex As Exception
                ' If the file cannot be opened, a message is shown and the method returns before
                ' ThreadReq2 is set.
                gMsgOut(36, "")
                Exit Sub
            End Try

            ''''ヘッダー部を作成する
            If WriteCheck = False Then

                ''--version
                fileWriter.Write("EH2_TrqCurveMonitor_" & ControlChars.CrLf)
                ' Each version part is padded to two digits, e.g. 1, 2, 3 gives "01.02.03".
                fileWriter.Write($"{CONST_MAJOR:00}.{CONST_MINOR:00}.{CONST_BUILD:00}" & ControlChars.CrLf)

                ''--cUnit
                fileWriter.Write($"{cUnit}" & ControlChars.CrLf)

                ''--header
                For idx = 0 To DataMaxA - 1
                    If idx = 0 Then
                        DataLine = ""
                    Else
                        DataLine = DataLine & ","
                    End If
                    DataLine = DataLine & assign.DataA(idx).ToString
                Next
                'add 0:Pointer 1:OK/NG Flag
                DataLine = ",," & DataLine
                ' The leading two empty fields reserve the Pointer and Flag columns, e.g. DataA
                ' {5,0,12} gives ",,5,0,12". Every later data line is expected to follow this
                ' layout.
                fileWriter.Write(DataLine & ControlChars.CrLf)

                ''--assign
                Dim str0 As String = ""
                Dim sp0() As String
                ' The header line is split again so that each assignment number can be turned into
                ' its name: "5" gives index 4, so GL_ResultAssign(4).Assign, while "0" gives -1
                ' and leaves an empty cell so the columns stay aligned.
                sp0 = DataLine.Split(",")

                For idxp = 2 To sp0.GetLength(0) - 1
                    Dim pos = CType(Val(sp0(idxp)) - 1, Integer)
                    If (pos >= 0) And (pos <= DataMaxA) Then
                        str0 = str0 & GL_ResultAssign(pos).Assign & ","
                    Else
                        str0 = str0 & ","
                    End If
                Next
                If Not str0 = "" Then
                    ' The trailing comma left by the loop is dropped and the two reserved column
                    ' titles are put in front.
                    str0 = "Pointer,Flag," + str0.Substring(0, str0.Length - 1)
                End If

                ' AddHanteiHeader's return value replaces the assign-name line, so whatever it
                ' adds is written as part of that same header line.
                str0 = AddHanteiHeader(GL_System.Project(PIdx), str0, assign, selectResultAssign)

                fileWriter.Write(str0 & ControlChars.CrLf)

            End If


            ' The result values in newData are laid out by the assignment, and AddHanteiPart then
            ' post-processes them, in the same way AddHanteiHeader handled the header line.
            DataLine = AssignDataMakeToAll(assign, newData)

            ''---Ｕｐｌｉｆｔ機能---
            DataLine = AddHanteiPart(GL_System.Project(PIdx), assign, DataLine, selectResultAssign)

            fileWriter.Write(DataLine & ControlChars.CrLf)

            ''--add trace info
            DataLine = TrcInfoStr
            fileWriter.Write(DataLine & ControlChars.CrLf)


            ''--max size
            Dim totCount As Integer
            ' A null torque array counts as zero samples, so only the count "0" is written and no
            ' sample lines follow.
            If IsNothing(trqY) Then
                totCount = 0
            Else
                totCount = trqY.GetUpperBound(0) + 1
            End If
            fileWriter.Write(totCount.ToString & ControlChars.CrLf)

            If totCount <> 0 Then

                ' timeX, angX and curXY are indexed by the torque count, so each must have at
                ' least as many elements as trqY.
                For i = 0 To totCount - 1
                    Dim setline As String = ""
                    ' Each sample line is torque,time,angle,current. Torque uses the spindle's
                    ' format from GetMaxMinFormat and time is written unformatted. Angle and
                    ' current are rounded to one decimal, e.g. 123.456 becomes "123.5".
                    setline =
                        Format(trqY(i), MdlHNRCommon.GetMaxMinFormat(GL_System.Project(PIdx).Spindle(SIdx))) & "," &
                        timeX(i) & "," &
                        Format(angX(i), "###0.0") & "," &
                        Format(curXY(i), "##0.0")
                    fileWriter.Write(setline & ControlChars.CrLf)
                Next
            End If

            ''Close a file
            fileWriter.Close()

            ' ThreadReq2 is set only after the file has been fully written and closed.
            ThreadReq2 = 1

        End If

    End Sub
    '''プリント処理
    Private Sub ButtonPri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPri.Click

        'default printer check
        Dim doc As New System.Drawing.Printing.PrintDocument()
        Dim printer_ok As Boolean = True
        ' A new PrintDocument's settings refer to the system default printer, so this is False
        ' when no default printer is available, and printing stops with a message.
        printer_ok = doc.PrinterSettings.IsDefaultPrinter()
        '''デフォルトプリンターのコンフィグされているかの確認
        If printer_ok <> True Then
            gMsgOut(48, "")
            Exit Sub
        End If
        Call MoniterGraphPrint(SheetAssign)

    End Sub
    Private Sub MoniterGraphPrint(ByVal assign As STR_RESULTASSIGN)
        Dim idx As Integer
        Dim jdx As Integer
        Dim kdx As Integer
        Dim ldx As Integer
        Dim mdx As Integer
        Dim fn As String
        Dim i As Integer
        Dim j As Integer
        Dim dstr() As String
        Dim pstr As String
        Dim prt As Boolean
        Dim cnt As Integer
        Dim p As Integer
        Dim sw As Integer
        Dim TblResult(,) As String
        Dim ResultPosIndex() As Integer
        Dim rCnt As Integer
        Dim chkcnt As Integer
        Dim PitchSW As Integer
        Dim PrintDataGraph() As String

        Dim rcnt2 As Integer

        ''''---result position
        p = _RESULTASSIGNCNTMAX
        ' p sizes the display-position table: 48 entries for Standard, 64 for InspectionTrq, and
        ' _RESULTASSIGNCNTMAX otherwise.
        If (Me.selectResultAssign = enSelectResultAssign.Standard) Then
            p = 48
        ElseIf (Me.selectResultAssign = enSelectResultAssign.InspectionTrq) Then
            p = 64
        End If

        ReDim ResultPosIndex(p - 1)
        Call GetResultIndex(assign, ResultPosIndex)
        cnt = GL_System.Project(PIdx)(selectResultAssign).Length

        ''''---Write an EXCEL file
        Dim filen As String
        ' The chart is saved as a timestamped BMP in the folder of FILE_DATACURVEPIC so that
        ' PrintDataOutGraph can place it on the page. The file is deleted on every path below.
        filen = System.IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_DATACURVEPIC)
        If Microsoft.VisualBasic.Right(filen, 1) <> "\" Then filen = filen & "\"
        filen = filen & "EH2_TrqCurveMonitorPic_" & Now.ToString("yyyy-MM-dd-HHmmss") & ".bmp"

        sw = 1
        ' Chart index 0 to 2 follows the time, angle or current radio button, and 3 is used when
        ' none of them is checked. PitchSW below uses the same mapping.
        If RadioButtonTIME.Checked = True Then
            idx = 0
        ElseIf RadioButtonANG.Checked = True Then
            idx = 1
        ElseIf RadioButtonCUR.Checked = True Then
            idx = 2
        Else
            idx = 3
        End If

        Chart(idx).SaveImage(filen, System.Drawing.Imaging.ImageFormat.Bmp)

        ReDim PrintDataGraph(0 To 5)
        ' When no curve line is selected, the six cursor A/B torque and value fields are printed
        ' blank instead of the current label texts.
        If selectLineIdx = -1 Then
            PrintDataGraph(0) = ""
            PrintDataGraph(1) = ""
            PrintDataGraph(2) = ""
            PrintDataGraph(3) = ""
            PrintDataGraph(4) = ""
            PrintDataGraph(5) = ""
        Else
            PrintDataGraph(0) = LabelTRQA.Text
            PrintDataGraph(1) = LabelA.Text
            PrintDataGraph(2) = LabelTRQB.Text
            PrintDataGraph(3) = LabelB.Text
            PrintDataGraph(4) = LabelTRQAB.Text
            PrintDataGraph(5) = LabelAB.Text
        End If
        If RadioButtonTIME.Checked = True Then
            PitchSW = 0
        ElseIf RadioButtonANG.Checked = True Then
            PitchSW = 1
        ElseIf RadioButtonCUR.Checked = True Then
            PitchSW = 2
        Else
            PitchSW = 3
        End If

        With FpSpread_SheetResult

            ' Printing goes ahead only if the first row's marker column, fourth from the end, is
            ' filled. chkcnt then counts rows up to the first empty marker and sizes the table's
            ' second dimension.
            If .RowCount <> 0 And .Cells(0, .ColumnCount - 4).Text <> "" Then
                Dim allSw As Integer

                If Me.RadioButtonCurveALL.Checked = False Then
                    allSw = 0
                Else
                    allSw = 1
                End If
                chkcnt = 0
                For i = 0 To .RowCount - 1
                    If .Cells(i, .ColumnCount - 4).Text = "" Then
                        Exit For
                    End If
                    chkcnt = chkcnt + 1
                Next
                ' rcnt2, mdx and ldx are field positions within a row's comma-separated text for
                ' assignment slots 4, 38 and 46. Each row passes those three fields to
                ' ReqHanteiPrt for every value.
                ReDim TblResult(p, chkcnt)
                ''Setpoint
                rcnt2 = GetAssignListToIndex(assign, assign.DataA(4))
                ''Setpoint5
                mdx = GetAssignListToIndex(assign, assign.DataA(38))
                ''Setpoint6
                ldx = GetAssignListToIndex(assign, assign.DataA(46))
                ' kdx is the table column and grows only for rows with a filled marker, so the
                ' printed columns contain no gaps.
                kdx = 0
                For i = 0 To .RowCount - 1
                    If .Cells(i, .ColumnCount - 4).Text <> "" Then
                        pstr = .Cells(i, .ColumnCount - 3).Text
                        dstr = pstr.Split(",")
                        Dim dstr2 As String() = pstr.Split(",")
                        ' Field scanning starts at index 2, past the Pointer and Flag fields. j
                        ' advances once for every used assignment slot, even when that field is
                        ' empty, which keeps fields and slots in step.
                        j = 2
                        For idx = 0 To cnt - 1
                            If (assign.DataA(idx) <> 0) Then
                                If Not (dstr2(j) = "") Then
                                    Dim nn As Integer
                                    nn = GetResultSignalNo(assign, j - 2)
                                    jdx = GetResultDispIndex(assign.DataA(nn), ResultPosIndex)
                                    ' GetResultSignalNo and ResultPosIndex map the field to its
                                    ' display row; quotes are removed, e.g. "12.5" in quotes
                                    ' becomes 12.5.
                                    TblResult(jdx, kdx) = dstr2(j).Replace("""", "")
                                    ' Slots 4, 38 and 46 take their text from GetHantei,
                                    ' GetHantei2 or GetHantei3 respectively and call ReqHanteiPrt
                                    ' with value 0. Other slots call it with the value itself when
                                    ' numeric, e.g. 12.5, and keep the original text after the
                                    ' returned prefix.
                                    If (idx = 4) Then
                                        'delta +
                                        Dim gStr2 As String = ""
                                        Dim gUnt2 As UInteger = 0 'Torque Unit change lng to Int

                                        Call GetHantei(TblResult(jdx, kdx), gStr2, gUnt2)

                                        'delta +
                                        TblResult(jdx, kdx) = ReqHanteiPrt(dstr(rcnt2), idx, dstr(mdx), dstr(ldx), 0) + gStr2
                                    ElseIf (idx = 38) Then
                                        'Torque Loss---------------------------------------------
                                        Dim gStr2 As String = ""
                                        Dim gUnt2 As UInteger = 0 'Torque Unit change lng to Int

                                        Call GetHantei2(TblResult(jdx, kdx), gStr2, gUnt2)
                                        TblResult(jdx, kdx) = ReqHanteiPrt(dstr(rcnt2), idx, dstr(mdx), dstr(ldx), 0) + gStr2
                                        '--------------------------------------------------------
                                    ElseIf (idx = 46) Then
                                        Dim gStr3 As String = ""
                                        Dim gUnt3 As UInteger = 0 'Torque Unit change lng to Int

                                        Call GetHantei3(TblResult(jdx, kdx), gStr3, gUnt3)
                                        TblResult(jdx, kdx) = ReqHanteiPrt(dstr(rcnt2), idx, dstr(mdx), dstr(ldx), 0) + gStr3
                                    Else
                                        If IsNumeric(TblResult(jdx, kdx)) Then
                                            TblResult(jdx, kdx) = ReqHanteiPrt(dstr(rcnt2), idx, dstr(mdx), dstr(ldx), CDbl(TblResult(jdx, kdx))) + TblResult(jdx, kdx)
                                        Else
                                            TblResult(jdx, kdx) = ReqHanteiPrt(dstr(rcnt2), idx, dstr(mdx), dstr(ldx), 0) + TblResult(jdx, kdx)
                                        End If
                                    End If
                                End If
                                j = j + 1
                            End If
                        Next
                        kdx = kdx + 1
                    End If

                Next
                sw = 1
                ' When PrintDataOutGraph returns True, the temporary print file it prepared under
                ' the Temp folder is printed. Otherwise message 31 is shown.
                prt = PrintDataOutGraph(TblResult, assign, GL_System.Project(PIdx), SIdx, filen, PrintDataGraph, PitchSW, allSw, ResultPosIndex, sw)

                If prt = True Then
                    PrintOutMultiYoko(GetBRIRITECSystemPath("\Temp") + "\Print_TorqueCurveMonitor.dat", 1.0F)
                Else
                    gMsgOut(31, "")
                End If
                ''''Delete a bmp file
                Call eraseFile(filen)
            Else
                ' With no result rows, nothing is printed; the chart bitmap made above is still
                ' removed and message 32 is shown.
                Call eraseFile(filen)
                gMsgOut(32, "")
            End If
        End With

    End Sub


    Private Sub frmTorqueCurveMonitor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Ctrl with Left or Right clicks the A-cursor buttons and Alt clicks the B-cursor buttons,
        ' with Shift choosing the double-step button, e.g. Ctrl+Shift+Left clicks ButtonBB_A.
        If e.KeyCode = Keys.Left Then
            If e.Control Then
                If e.Shift Then
                    ButtonBB_A.PerformClick()
                Else
                    ButtonB_A.PerformClick()
                End If
            ElseIf e.Alt Then
                If e.Shift Then
                    ButtonBB_B.PerformClick()
                Else
                    ButtonB_B.PerformClick()
                End If
            End If
            ' Every Left or Right press is marked handled, including one with no modifier, which
            ' clicks no button.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Right Then
            If e.Control Then
                If e.Shift Then
                    ButtonFF_A.PerformClick()
                Else
                    ButtonF_A.PerformClick()
                End If
            ElseIf e.Alt Then
                If e.Shift Then
                    ButtonFF_B.PerformClick()
                Else
                    ButtonF_B.PerformClick()
                End If
            End If
            e.Handled = True
        End If

    End Sub


    Private Sub ButtonAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAssign.Click

        Dim bRet As Boolean

        ' The dialog is given the current project and spindle indexes with Sw set to 1 before it
        ' is shown modally. Its Ret flag is read afterwards to decide whether to reload.
        frmFasteningResultAssign2.PIdx = PIdx
        frmFasteningResultAssign2.SIdx = SIdx
        frmFasteningResultAssign2.Sw = 1
        frmFasteningResultAssign2.ShowDialog()
        bRet = frmFasteningResultAssign2.Ret

        If (bRet = True) Then   '正常終了
            FpSpreadResult.SuspendLayout()
            ' The new assignment and torque unit are read from the spindle, so later saves and
            ' prints use the updated columns and unit text.
            SheetAssign = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign3
            cUnit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT

            Call assignListMakeCurve(SheetAssign)

            ' All curve selections and pointers are reset, and the cursor A/B positions of all
            ' four charts are cleared. This stops old indexes from pointing into the rebuilt
            ' sheet.
            DataType = 0
            lineIdxPointer(0) = 0
            sheetIdxPointer(0) = 0
            selectLineIdx = -1
            svSelectLineIdx = -1
            selectLineID = -1
            svSelectLineID = -1

            selectLinePosA(0) = 0
            selectLinePosB(0) = 0
            selectLinePosA(1) = 0
            selectLinePosB(1) = 0
            selectLinePosA(2) = 0
            selectLinePosB(2) = 0
            selectLinePosA(3) = 0
            selectLinePosB(3) = 0

            sheetSelectAtivePos = -1

            Call chartInit()

            ''--initial data
            With FpSpread_SheetResult
                Dim dm As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
                ' Each row is reset: column 0 is set to 1 and column 1 to 0, the remaining cells
                ' are cleared to white, and the last column is set to -1. The colour comes from
                ' DC_TRQCURVE, which therefore needs an entry for every row.
                For rNo = 0 To .RowCount - 1
                    dm.SetValue(rNo, 0, 1)
                    dm.SetValue(rNo, 1, 0)
                    For cNo = 2 To .ColumnCount - 1
                        dm.SetValue(rNo, cNo, "")
                        .Cells(rNo, cNo).BackColor = Color.White
                    Next
                    If .Cells(rNo, 0).Value = 0 Then
                        dm.SetValue(rNo, (.ColumnCount - 6), 0)
                    Else
                        dm.SetValue(rNo, (.ColumnCount - 6), 1)
                    End If
                    dm.SetValue(rNo, (.ColumnCount - 1), -1)
                    .Cells(rNo, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(rNo))
                    .Cells(rNo, 1).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(rNo))
                Next
            End With

            FpSpreadResult.ResumeLayout(True)
        End If

        ' The dialog is disposed whether or not the assignment was accepted.
        frmFasteningResultAssign2.Dispose()

    End Sub

    ''' <summary>
    ''' Entering the results grid activates the form that contains it.
    ''' </summary>
    Private Sub FpSpreadResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadResult.Enter
        Me.FpSpreadResult.FindForm.Activate()
    End Sub

End Class
