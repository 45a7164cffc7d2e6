' Helpers for graph data, form layout, files, spreadsheet sheets, panel monitors and verify
' records. AddPeakPoint and AddPeakPoint2 insert one sample into parallel arrays kept in ascending
' time order. FolderFileDelete trims a folder down to a maximum file count by deleting the oldest
' files first. SetVerifyPrg, SetVerifySysPara and SetVerifyTraceArmSysPara each prepare the slot
' at gVerifycnt(Pidx) in gVerify(Pidx).gVerifyDt and fill its common fields. Each then hands off
' to SetVerifyDt, which fills the remaining fields and advances the counter, so the three callers
' must not advance it themselves.
Imports ZenvaLia.MdlHeader
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlChkData
Imports ZenvaLia.MdlDB
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports System.IO
Imports System.IO.Ports
Imports ActiproSoftware.Win32
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports C1.Win.C1Chart
Imports System.Windows.Forms.DataVisualization.Charting
Imports ZenvaLia.MosbusCommon
Imports ZenvaLia.MdlGrapic
Imports ZenvaLia.MdlHNRData

Imports ZenvaLia.SerialRS232
Imports HoneCommon

Partial Module MdlHNRCommon


#Region "Peak=>グラフ表示データ作成（Trq, Tim, Ang配列にAddTrq, AddTim,AddAngを挿入）"
    ''' <summary>
    ''' Trq, Tim and Ang are parallel arrays sorted by ascending Tim, and cnt counts the used
    ''' entries. The new sample goes into its time position: it overwrites an entry with the same
    ''' time, or goes in front, between two entries, or at the end. When a new entry is inserted,
    ''' cnt grows by one. With cnt at 0 the loop body never runs and nothing is added.
    ''' </summary>
    Public Sub AddPeakPoint(ByRef Trq() As Double, ByRef Tim() As Double, ByRef Ang() As Double, ByRef cnt As Integer, ByVal AddTrq As Double, ByVal AddTim As Double, ByVal AddAng As Double)

        Dim EndPos As Integer = 0
        Dim EndSw As Integer
        Dim i As Integer

        ' EndPos is the last used index; entries beyond cnt may exist in the arrays but are
        ' ignored.
        EndPos = cnt - 1

        ' A sample with both angle and time at zero is treated as no data and skipped; a negative
        ' time is skipped as well.
        If AddAng = 0.0# And AddTim = 0.0# Then
            Exit Sub
        End If

        If AddTim < 0.0# Then
            Exit Sub
        End If

        ' Example: Tim {0.1, 0.3, 0.5}, cnt 3, AddTim 0.4. At i=0, 0.3 is not above 0.4. At i=1,
        ' 0.3 < 0.4 < 0.5, so entries 1..2 shift up one and index 2 receives the sample. The
        ' result is {0.1, 0.3, 0.4, 0.5} with cnt 4.
        For i = 0 To EndPos

            ' An existing entry at exactly the same time keeps its position and count, and only
            ' torque and angle are replaced.
            If Tim(i) = AddTim Then
                Trq(i) = AddTrq
                Ang(i) = AddAng
                Exit Sub
            ElseIf i = 0 AndAlso Tim(i) > AddTim Then

                ' Only Tim's length is checked, so all three arrays must have the same length.
                ' ReDim to index cnt gives room for exactly one more entry.
                If Tim.GetLength(0) <= cnt Then
                    ReDim Preserve Ang(cnt)
                    ReDim Preserve Trq(cnt)
                    ReDim Preserve Tim(cnt)
                End If

                ' Entries are shifted from the top down so that no value is overwritten before it
                ' has been copied one slot higher.
                For j As Integer = EndPos To i Step -1
                    Trq(j + 1) = Trq(j)
                    Ang(j + 1) = Ang(j)
                    Tim(j + 1) = Tim(j)
                Next j

                Trq(i) = AddTrq
                Ang(i) = AddAng
                Tim(i) = AddTim

                cnt = cnt + 1
                Exit For
            ElseIf i <> EndPos Then
                ' Strict comparisons on both sides mean a time equal to Tim(i+1) falls through to
                ' the next pass, where the equality branch catches it.
                If Tim(i) < AddTim And Tim(i + 1) > AddTim Then

                    If Tim.GetLength(0) <= cnt Then
                        ReDim Preserve Ang(cnt)
                        ReDim Preserve Trq(cnt)
                        ReDim Preserve Tim(cnt)
                    End If

                    For j As Integer = EndPos To i Step -1
                        Trq(j + 1) = Trq(j)
                        Ang(j + 1) = Ang(j)
                        Tim(j + 1) = Tim(j)
                    Next j

                    Trq(i + 1) = AddTrq
                    Ang(i + 1) = AddAng
                    Tim(i + 1) = AddTim

                    cnt = cnt + 1
                    Exit For
                End If
            Else
                ' Reached only at the last used entry, so a time later than every existing one is
                ' appended after it.
                If Tim(i) < AddTim Then

                    If Tim.GetLength(0) <= cnt Then
                        ReDim Preserve Ang(cnt)
                        ReDim Preserve Trq(cnt)
                        ReDim Preserve Tim(cnt)
                    End If

                    Trq(i + 1) = AddTrq
                    Ang(i + 1) = AddAng
                    Tim(i + 1) = AddTim

                    cnt = cnt + 1
                    Exit For
                End If
            End If
        Next i
    End Sub
#End Region

#Region "TrqHNR取り込み時Peak=>グラフ表示データ作成（Trq, Tim, Ang配列にAddTrq, AddTim,AddAngを挿入）"
    ''' <summary>
    ''' Works like AddPeakPoint but also carries a Current array in parallel. Current is not
    ''' supplied by the caller; the inserted entry copies the current of a neighbouring entry.
    ''' </summary>
    Public Sub AddPeakPoint2(ByRef Trq() As Double, ByRef Tim() As Double, ByRef Ang() As Double, ByRef Current() As Double, ByRef cnt As Integer, ByVal AddTrq As Double, ByVal AddTim As Double, ByVal AddAng As Double)

        Dim EndPos As Integer = 0
        Dim EndSw As Integer
        Dim i As Integer

        EndPos = cnt - 1

        If AddAng = 0.0# And AddTim = 0.0# Then
            Exit Sub
        End If

        If AddTim < 0.0# Then
            Exit Sub
        End If

        For i = 0 To EndPos

            If Tim(i) = AddTim Then
                Trq(i) = AddTrq
                Ang(i) = AddAng
                Current(i) = Current(i)
                Exit Sub
            ElseIf i = 0 AndAlso Tim(i) > AddTim Then

                If Tim.GetLength(0) <= cnt Then
                    ReDim Preserve Ang(cnt)
                    ReDim Preserve Trq(cnt)
                    ReDim Preserve Tim(cnt)
                    ReDim Preserve Current(cnt)
                End If

                For j As Integer = EndPos To i Step -1
                    Trq(j + 1) = Trq(j)
                    Ang(j + 1) = Ang(j)
                    Tim(j + 1) = Tim(j)
                    Current(j + 1) = Current(j)
                Next j

                Trq(i) = AddTrq
                Ang(i) = AddAng
                Tim(i) = AddTim
                ' After the shift, index i+1 holds the old first entry, so the new front entry
                ' takes the current of the sample that follows it.
                Current(i) = Current(i + 1)

                cnt = cnt + 1
                Exit For
            ElseIf i <> EndPos Then
                If Tim(i) < AddTim And Tim(i + 1) > AddTim Then

                    If Tim.GetLength(0) <= cnt Then
                        ReDim Preserve Ang(cnt)
                        ReDim Preserve Trq(cnt)
                        ReDim Preserve Tim(cnt)
                        ReDim Preserve Current(cnt)
                    End If

                    For j As Integer = EndPos To i Step -1
                        Trq(j + 1) = Trq(j)
                        Ang(j + 1) = Ang(j)
                        Tim(j + 1) = Tim(j)
                        Current(j + 1) = Current(j)
                    Next j

                    Trq(i + 1) = AddTrq
                    Ang(i + 1) = AddAng
                    Tim(i + 1) = AddTim
                    ' An entry inserted in the middle or appended at the end takes the current of
                    ' the entry just before it.
                    Current(i + 1) = Current(i)

                    cnt = cnt + 1
                    Exit For
                End If
            Else
                If Tim(i) < AddTim Then

                    If Tim.GetLength(0) <= cnt Then
                        ReDim Preserve Ang(cnt)
                        ReDim Preserve Trq(cnt)
                        ReDim Preserve Tim(cnt)
                        ReDim Preserve Current(cnt)
                    End If

                    Trq(i + 1) = AddTrq
                    Ang(i + 1) = AddAng
                    Tim(i + 1) = AddTim
                    Current(i + 1) = Current(i)

                    cnt = cnt + 1
                    Exit For
                End If
            End If
        Next i
    End Sub
#End Region

    ''' <summary>
    ''' Only when gLang is "US_": reorders the year, month and day boxes into month, day, year order
    ''' while keeping the first box's left edge. Positions are taken from the current layout, so
    ''' calling this twice swaps the boxes again.
    ''' </summary>
    Public Sub DateFrmChane(ByRef yy As TextBox, ByRef lbl1 As Label, ByRef mm As TextBox, ByRef lbl2 As Label, ByRef dd As TextBox)

        If gLang = "US_" Then
            Dim yy_l As Integer = yy.Left
            Dim yy_w As Integer = yy.Width
            Dim lbl1_l As Integer = lbl1.Left
            Dim lbl1_w As Integer = lbl1.Width
            Dim mm_l As Integer = mm.Left
            Dim mm_w As Integer = mm.Width
            Dim lbl2_l As Integer = lbl2.Left
            Dim lbl2_w As Integer = lbl2.Width
            Dim dd_l As Integer = dd.Left
            Dim dd_w As Integer = dd.Width

            ' The month box moves to where the year box started, and the second label and day box
            ' move left by the same offset. Example: yy at 10, mm at 60, lbl2 at 100, dd at 110
            ' gives an offset of 50, so mm goes to 10, lbl2 to 50 and dd to 60.
            mm.Left = yy_l
            lbl2.Left = lbl2_l - (mm_l - yy_l)
            dd.Left = dd_l - (mm_l - yy_l)

            ' The first label and the year box are then chained after the day box's right edge.
            ' With dd at 60 and width 30, lbl1 goes to 90; with lbl1 width 10, yy goes to 100.
            lbl1.Left = dd.Left + dd.Width
            yy.Left = lbl1.Left + lbl1.Width
        End If

    End Sub
    ''' <summary>
    ''' Queries WMI through late-bound COM for Win32_Printer on the local machine and returns each
    ''' printer's Caption in enumeration order.
    ''' </summary>
    Public Function GetPrinterList() As String()
#Region "printer Name 取得 "

        'define variables
        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object
        Dim Cnt As Integer
        ' Starts with one element, so when no printer is found the result is a one-element array
        ' holding Nothing rather than an empty array.
        Dim strPrinterName(0) As String

        objWMIService = CreateObject("WbemScripting.SWbemLocator").ConnectServer
        objItems = objWMIService.ExecQuery("Select * From Win32_Printer")
        Cnt = 0

        For Each objItem In objItems

            ' The array grows by one element for each printer returned by the query.
            ReDim Preserve strPrinterName(Cnt)
            strPrinterName(Cnt) = objItem.Caption
            Cnt = Cnt + 1

        Next

        objItems = Nothing
        objItem = Nothing
        objWMIService = Nothing

        Return strPrinterName
        '-----------------------------------------------------------------------------
#End Region
    End Function
    Public Function gMakeEorTempFileNm(ByVal PIdx As Integer) As String

        ' The file name contains the project's name, so each project index has its own work file
        ' under the Temp folder.
        gMakeEorTempFileNm = GetBRIRITECSystemPath("\Temp") & "\EorMoniWk_" & GL_System.Project(PIdx).Name & ".dat"

    End Function
    Public Sub gDeleteEorTempFileNm(ByVal PIdx As Integer)

        Dim FileNm As String
        FileNm = gMakeEorTempFileNm(PIdx)

        ' A missing file is skipped rather than treated as an error.
        If IO.File.Exists(FileNm) Then
            IO.File.Delete(FileNm)
        End If
    End Sub
    '--------------------------------------------------------------------------------
    '   機能:利用可能なTabCtrl配列のIdxを取得する関数                              
    '   引数:                                                                       
    '   戻値:利用可能なTabCtrl配列のIdx                                            
    '                                                     改訂:2009.02.16          
    '--------------------------------------------------------------------------------
    Public Function GetTabCtrlIdx() As Integer
        ' Claims the first free slot among the first ten GL_TabCtrl entries by setting its Use
        ' flag to 1. If all ten are in use, 0 is returned and no flag is changed.
        Dim idx As Integer = 0
        For i As Integer = 1 To 10
            If GL_TabCtrl(i - 1).Use = 0 Then
                GL_TabCtrl(i - 1).Use = 1
                idx = i - 1
                Exit For
            End If
        Next
        '+++++++++++++++++++++++++++
        '   リターン                
        '+++++++++++++++++++++++++++
        Return idx

    End Function
    'フォルダーのファイル数が削除対象より多いのか？ 戻り値でわからせる 100306
    Public Function FolderFileDelete(ByVal FolderName As String, ByVal MxCnt As Integer, Optional ByVal WlCd As String = "") As Boolean
        ' Returns False if the folder cannot be listed or any delete fails. Otherwise, oldest
        ' files are removed by last-write time until only MxCnt remain.
        FolderFileDelete = True
        Dim mem As String
        Dim Flnm As String
        Dim Cnt As Integer

        Dim FileName() As String = {""}
        Dim FileTime() As Long = {0}
        Dim FileNo() As Integer = {0}

        Try
            ' With a WlCd prefix, only CSV files whose names start with it are counted. Otherwise
            ' every file in the folder is counted.
            If WlCd <> "" Then
                Flnm = WlCd + "*.csv"
            Else
                Flnm = "*.*"
            End If

            Cnt = 0
            ' A folder name of zero or one character is not scanned, so Cnt stays 0 and nothing is
            ' deleted.
            If FolderName.Length > 1 Then
                If Right(FolderName, 1) <> "\" Then
                    FolderName = FolderName + "\"
                End If

                For Each foundFile As String In Directory.GetFiles(FolderName, Flnm)
                    mem = foundFile

                    ReDim Preserve FileName(Cnt)
                    ReDim Preserve FileTime(Cnt)
                    ReDim Preserve FileNo(Cnt)

                    FileName(Cnt) = mem
                    ' Each file's last-write ticks and original position are stored side by side.
                    ' Sorting then moves only times and positions, and FileName is read through
                    ' FileNo.
                    FileTime(Cnt) = File.GetLastWriteTime(FileName(Cnt)).Ticks
                    FileNo(Cnt) = Cnt
                    Cnt = Cnt + 1
                    Application.DoEvents()
                Next
            End If
        Catch ex As System.Exception

            ' On a listing failure both counts are set to 0, so the deletion block that follows
            ' does no work.
            FolderFileDelete = False
            Cnt = 0
            MxCnt = 0

        End Try

#Region "最大ファイル数を超えたら古いファイルから削除"
        ' Example: Cnt 5, MxCnt 3. The outer loop runs for i = 0 and 1, and each pass brings the
        ' smallest remaining time to position i. The two oldest files land first and are deleted,
        ' leaving three. When Cnt equals MxCnt the loop range is empty.
        If Cnt >= MxCnt Then
            Dim tim As Long
            Dim no As Integer
            For i As Integer = 0 To Cnt - 1 - MxCnt
                For j As Integer = i + 1 To Cnt - 1
                    '↓ファイル時間と番号をソートする
                    If FileTime(j) < FileTime(i) Then
                        tim = FileTime(j)
                        FileTime(j) = FileTime(i)
                        FileTime(i) = tim

                        no = FileNo(j)
                        FileNo(j) = FileNo(i)
                        FileNo(i) = no
                    End If
                    Application.DoEvents()
                Next j
            Next i

            '-------------------keep file
            For i As Integer = 0 To Cnt - 1 - MxCnt
                Try
                    ' A failed delete is recorded in the result, but the remaining old files are
                    ' still attempted.
                    File.Delete(FileName(FileNo(i)))
                Catch ex As System.Exception
                    FolderFileDelete = False
                End Try
                Application.DoEvents()
            Next i
#End Region

        End If
    End Function

#Region "GROUPをIniファイルに保存"
    ''' <summary>
    ''' Copies the state, start and end of each row range group in the sheet into the caller's pro.
    ''' The values go to SHEETPOS(sw) at matching indices, which must be large enough for every
    ''' group.
    ''' </summary>
    Public Sub GroupIniPut(ByRef pro As STR_PROJECT, ByRef sh As SheetView, ByVal sw As Integer)

        ' The argument 1 selects the level of range groups that is read.
        Dim RngGrpInfo() As RangeGroupInfo = sh.Rows.GetRangeGroupInfo(1)

        If RngGrpInfo Is Nothing = False AndAlso RngGrpInfo.Length > 0 Then
#Region "GROUPが存在する場合"
            For i As Integer = 0 To RngGrpInfo.Length - 1

                ' When the sheet has no groups, nothing is written and earlier saved entries stay
                ' unchanged.
                pro.iniFile.SHEETPOS(sw).StateR(i) = RngGrpInfo(i).State
                pro.iniFile.SHEETPOS(sw).StartR(i) = RngGrpInfo(i).Start
                pro.iniFile.SHEETPOS(sw).EndR(i) = RngGrpInfo(i).End

            Next
#End Region
        End If

    End Sub
#End Region

#Region "Spread 3次元枠設定"
    ''' <summary>
    ''' The range covers iRowCount rows and iColCount columns from the given start cell. It gets a
    ''' double-line outline on all sides, and double lines for its inner cell borders.
    ''' </summary>
    Public Sub SetComplexBorder(ByRef sheet As SheetView, ByVal iStartRow As Integer, ByVal iStartCol As Integer, ByVal iRowCount As Integer, ByVal iColCount As Integer)
        Dim border As FarPoint.Win.ComplexBorder

        Dim o3DBorder As FarPoint.Win.ComplexBorder

        Dim myRange As FarPoint.Win.Spread.Model.CellRange
        Dim fullLine As FarPoint.Win.ComplexBorderSide

        myRange = New FarPoint.Win.Spread.Model.CellRange(iStartRow, iStartCol, iRowCount, iColCount)
        fullLine = New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.DoubleLine)
        border = New FarPoint.Win.ComplexBorder(fullLine, fullLine, fullLine, fullLine)
        ' Only the first two sides are given for the inside border. Each inner cell then draws one
        ' line per shared edge, which avoids duplicate lines between neighbours.
        o3DBorder = New FarPoint.Win.ComplexBorder(fullLine, fullLine, Nothing, Nothing)

        sheet.SetOutlineBorder(myRange, border)
        sheet.SetInsideBorder(myRange, o3DBorder)

    End Sub
#End Region

    Public Function addExtentionHNR2(ByRef szFname As String) As String
        ' The directory and the old extension are both dropped, so "C:\d\run.csv" becomes
        ' "run.hnr2a". addExtentionHNR2b does the same with ".hnr2b".
        addExtentionHNR2 = System.IO.Path.GetFileNameWithoutExtension(szFname) + ".hnr2a"
    End Function

    Public Function addExtentionHNR2b(ByRef szFname As String) As String
        addExtentionHNR2b = System.IO.Path.GetFileNameWithoutExtension(szFname) + ".hnr2b"
    End Function


#Region "パネルモニタリング実行"
    ''' <summary>
    ''' Applies to the ten spindle slots of Pro, and only to those whose panel monitor flag is set.
    ''' sw 1 starts monitoring with Idx, and any other value ends it.
    ''' </summary>
    Public Sub PanelMoniProc(ByRef Pro As STR_PROJECT, ByVal sw As Integer, ByVal Idx As Integer)
        Dim i As Integer

        ' On start, every flagged panel receives moniStartSwOff in a first pass before any panel
        ' receives moniStart in the second pass.
        If sw = 1 Then
            For i = 0 To 9
                If Pro.Spindle(i).frmPanelMonitor_Flag = True Then
                    Pro.Spindle(i).frmPanelMonitor_W.moniStartSwOff()
                End If
            Next
        End If

        For i = 0 To 9
            If Pro.Spindle(i).frmPanelMonitor_Flag = True Then
                If sw = 1 Then
                    Pro.Spindle(i).frmPanelMonitor_W.moniStart(Idx)
                Else
                    Pro.Spindle(i).frmPanelMonitor_W.moniEnd()
                End If
            End If
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Fills the rest of the verify record at gVerifycnt(Pidx), using the text found in the
    ''' database for key Ky and item no in the current language. The text is four comma-separated
    ''' fields: row, two settings, and a unit or choice list. The method then advances the counter.
    ''' </summary>
    Private Sub SetVerifyDt(ByVal Ky As String, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        Dim DM As ModelDataBase = ModelDataBase.GetInstance()
        Dim DSSPName As DataSet
        Dim verName() As String
        DSSPName = DM.selectVerifyData(Ky, no.ToString, gLang)
        ' With no matching row, ",,," splits into four empty fields, so the row and setting fields
        ' become empty and FromDt and ToDt are stored as given.
        Dim Nm As String = ",,,"
        If DSSPName.Tables(0).Rows.Count > 0 Then
            Nm = DSSPName.Tables(0).Rows(0).Item(0)
        End If

        verName = Nm.Split(",")
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Row = Trim(verName(0))
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Set1 = Trim(verName(1))
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Set2 = Trim(verName(2))

        ' A fourth field starting with "@" is a choice list. One starting with "^" is a unit
        ' followed by a choice list. Anything else is a plain unit.
        If verName(3) <> "" Then
            If verName(3).Substring(0, 1) = "@" Then

                ' Example: "@Off@On@Auto" splits into {"", "Off", "On", "Auto"}, so max is 3. A
                ' FromDt of "1" is stored as "On". A value outside 0 to 2 leaves the field
                ' unassigned.
                Dim fromToArr() As String = verName(3).Split("@")

                Dim max As Integer = fromToArr.GetLength(0) - 1

                Try
                    If Val(FromDt) >= 0 And Val(FromDt) < max Then
                        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = fromToArr(Val(FromDt) + 1)
                    End If
                Catch ex As Exception
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = ""
                End Try

                Try
                    If Val(ToDt) >= 0 And Val(ToDt) < max Then
                        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = fromToArr(Val(ToDt) + 1)
                    End If
                Catch ex As Exception
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = ""
                End Try


            ElseIf verName(3).Substring(0, 1) = "^" Then
                Dim unitFromToArr() As String = verName(3).Split("@")

                ' Example: "^mm@Low@High" gives unit "mm" from the first piece after "^". The rest
                ' is used like the "@" choice list, so "0" maps to "Low".
                Dim unit = unitFromToArr(0).Substring(1, unitFromToArr(0).Length - 1)

                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Unit = Trim(unit)

                Dim max As Integer = unitFromToArr.GetLength(0) - 1

                Try
                    If Val(FromDt) >= 0 And Val(FromDt) < max Then
                        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = unitFromToArr(Val(FromDt) + 1)
                    End If
                Catch ex As Exception
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = ""
                End Try

                Try
                    If Val(ToDt) >= 0 And Val(ToDt) < max Then
                        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = unitFromToArr(Val(ToDt) + 1)
                    End If
                Catch ex As Exception
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = ""
                End Try
            Else
                ' A plain unit keeps FromDt and ToDt exactly as passed in.
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Unit = Trim(verName(3))
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = FromDt
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = ToDt
            End If

        Else
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Unit = ""
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = FromDt
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = ToDt
        End If

        ' Advancing the counter here completes the record, so the next Set call writes to a new
        ' slot.
        gVerifycnt(Pidx) += 1

    End Sub
    ''' <summary>
    ''' Adds a program parameter verify record for spindle Sp and channel chno. Kind is read from
    ''' the database with key "1", and SetVerifyDt is called with item no.
    ''' </summary>
    Public Sub SetVerifyPrg(ByVal Sp As Integer, ByVal chno As Integer, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        Try
            ' Grows the array to exactly one slot past the current count when it is full. If
            ' gVerifyDt does not exist yet, GetLength throws and the catch creates a one-slot
            ' array and restarts the count at 0.
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try
        ' Spindle and channel indices are zero-based in code but stored as one-based text, so Sp 0
        ' is stored as "1".
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = (chno + 1).ToString
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim DMK As ModelDataBase = ModelDataBase.GetInstance()
        Dim DSSPName As DataSet
        ' The English text set next is the fallback. When the database has a localized name for
        ' this kind, that name replaces it.
        DSSPName = DMK.selectVerifyData("Kind", "1", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Program Parameter"
        If DSSPName.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = DSSPName.Tables(0).Rows(0).Item(0)
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(10)


        ' The fixed English key is passed rather than the localized Kind, so the lookup in
        ' SetVerifyDt does not depend on the language.
        SetVerifyDt("Program Parameter", no, FromDt, ToDt, Pidx)
    End Sub
    ''' <summary>
    ''' Same as SetVerifyPrg for a system parameter, but without a channel: Ch stays empty, Kind
    ''' uses key "2", and the name comes from message 9.
    ''' </summary>
    Public Sub SetVerifySysPara(ByVal Sp As Integer, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim DMK As ModelDataBase = ModelDataBase.GetInstance()
        Dim DSSPName As DataSet
        DSSPName = DMK.selectVerifyData("Kind", "2", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "System Parameter"
        If DSSPName.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = DSSPName.Tables(0).Rows(0).Item(0)
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(9)
        SetVerifyDt("System Parameter", no, FromDt, ToDt, Pidx)
    End Sub
    'TRACE ARM TORQUE ADD 2014/01/29
    Public Sub SetVerifyTraceArmSysPara(ByVal Sp As Integer, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        ' The trace arm variant of SetVerifySysPara: slot growth and the common fields work the
        ' same way.
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim DMK As ModelDataBase = ModelDataBase.GetInstance()
        Dim DSSPName As DataSet
        ' Kind key "12" selects the trace arm system parameter name, with the English text as
        ' fallback.
        DSSPName = DMK.selectVerifyData("Kind", "12", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "TRACE ARM Sys Param"
        If DSSPName.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = DSSPName.Tables(0).Rows(0).Item(0)
        End If

        ' The display name joins two messages with a space.
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(32) + " " + gTreeViewMsg(33)
        SetVerifyDt("TRACE ARM Sys Param", no, FromDt, ToDt, Pidx)
    End Sub
End Module
