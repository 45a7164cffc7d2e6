' Writes a torque-curve print file as lines of the form "code,text" and then splits it into
' page-sized copies for preview. PrintDataOutGraph first writes a block with the title, project
' name, condition, cursor readings and graph bitmap. It then writes a second block with the title
' again and a table of result columns. Any header or data row wider than PRT_MAX_COULMN is cut at
' column boundaries, and each later piece is tagged "%@NN". PrintOutMultiYoko reads such a file
' back and writes one page file per tag number, previewing each in turn, or previews the file
' unchanged when it holds no tags.
Partial Module MdlHNRPrn

    '*<FUNCTION>********************************************************************************
    '            Module Name : PrintDataOutGraph
    '            Outline     : 
    '*******************************************************************************************
    Public Function PrintDataOutGraph(ByVal dd(,) As String, ByVal assign As MdlHNRHeader.STR_RESULTASSIGN, ByVal pro As MdlHNRHeader.STR_PROJECT, ByVal Sidx As Integer,
                                      ByVal BitMapFnm As String, ByVal CurSor() As String, ByVal X_Axis As Integer, ByVal condsw As Integer,
                                      ByVal selectLIST_EOR_RESULT_FLD_SZ() As Integer, Optional ByVal MoniSw As Integer = 0) As Boolean

        Dim c As Integer
        Dim pwidth() As Integer
        Dim Resulti() As Integer
        Dim rcont As Integer
        Dim opnm As String
        Dim sp As String
        Dim row As Integer
        Dim cnt As Integer
        Dim col As Integer
        Dim Datas As String
        Dim dLen As Integer
        Dim rsai As Integer
        Dim pnum As Integer
        Dim DataFnm As String
        Dim PrnSw As Boolean
        PrnSw = True

        Dim swt As System.IO.StreamWriter                        '書き込み用ファイル
        Dim filename As String
        Dim U As String
        Dim dMax As Integer

        ' Resulti gets one slot per entry in assign.DataA and GetResultIndex fills it. A nonzero
        ' entry is a 1-based index into GL_ResultAssign and selectLIST_EOR_RESULT_FLD_SZ, while
        ' zero marks a column that is not printed.
        dMax = assign.DataA.Length
        ReDim Resulti(dMax - 1)

        MdlHNRCommon.GetResultIndex(assign, Resulti)

        'Header data out of print
        prtWidthSet()

        '出力ファイルのオープン

        If MoniSw = 0 Then
            ' The history and monitor variants write to different temp files, and each call
            ' overwrites its file because append is False.
            filename = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\Print_TorqueCurveHistory.dat"
        Else
            filename = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\Print_TorqueCurveMonitor.dat"
        End If

        ' The writer is opened outside the Try, so a failure to open propagates to the caller,
        ' while any failure after it still reaches the Finally that closes the file.
        swt = New System.IO.StreamWriter(filename, False, System.Text.Encoding.Default)
        Try


        pnum = 1

        If MoniSw = 0 Then
            Datas = pnum & ",TORQUE CURVE HISTORY"
        Else
            Datas = pnum & ",TORQUE CURVE MONITOR"
        End If

        swt.Write(Datas & ControlChars.CrLf)

        pnum = 2
        Datas = pnum & ",PROJECT NAME : " & pro.Name                        'Project name out of print
        swt.Write(Datas & ControlChars.CrLf)

        'Read条件を出力
        pnum = 4
        ' condsw 1 labels the condition ALL and any other value labels it NG; in history mode
        ' (MoniSw 0) this first code-4 line carries only a blank.
        If condsw = 1 Then
            opnm = "ALL"
        Else
            opnm = "NG"
        End If
        If MoniSw = 0 Then
            Datas = pnum & ", "
        Else
            Datas = pnum & ",MONITOR CONDITION:" & opnm
        End If

        swt.Write(Datas & ControlChars.CrLf)

        pnum = 15
        Datas = pnum & ",[A]                 [B]                 [A-B]               "                      'Result data out of print
        swt.Write(Datas & ControlChars.CrLf)

        pnum = 16
        ' CurSor holds Y readings at indices 0, 2 and 4 and X readings at indices 1, 3 and 5 for
        ' the A, B and A-B columns, so it needs at least six entries. X_Axis 3 shows the Y values
        ' as current in percent; every other mode shows them as torque in the spindle's unit.
        If X_Axis <> 3 Then
            U = MdlHNRCommon.GetTanni(pro.Spindle(Sidx).SysPara.S_PRM_UNIT)
            opnm = "TRQ=" & Hidarizume(CurSor(0), 8, 0) & Hidarizume(U, 8, 0)
            opnm = opnm & "TRQ=" & Hidarizume(CurSor(2), 8, 0) & Hidarizume(U, 8, 0)
            opnm = opnm & "TRQ=" & Hidarizume(CurSor(4), 8, 0) & Hidarizume(U, 8, 0)
        Else
            U = "%"
            opnm = "CUR=" & Hidarizume(CurSor(0), 8, 0) & Hidarizume(U, 8, 0)
            opnm = opnm & "CUR=" & Hidarizume(CurSor(2), 8, 0) & Hidarizume(U, 8, 0)
            opnm = opnm & "CUR=" & Hidarizume(CurSor(4), 8, 0) & Hidarizume(U, 8, 0)
        End If
        Datas = pnum & "," & opnm
        swt.Write(Datas & ControlChars.CrLf)

        pnum = 16
        ' X_Axis 0 and any value outside 0 to 2 both print time in ms, 1 prints angle and 2 prints
        ' current; both cursor lines use code 16.
        If X_Axis = 0 Then
            opnm = "TIME=" & Hidarizume(CurSor(1), 7, 0) & "ms      "
            opnm = opnm & "TIME=" & Hidarizume(CurSor(3), 7, 0) & "ms      "
            opnm = opnm & "TIME=" & Hidarizume(CurSor(5), 7, 0) & "ms      "
        ElseIf X_Axis = 1 Then
            opnm = "ANG=" & Hidarizume(CurSor(1), 8, 0) & "DEG     "
            opnm = opnm & "ANG=" & Hidarizume(CurSor(3), 8, 0) & "DEG     "
            opnm = opnm & "ANG=" & Hidarizume(CurSor(5), 8, 0) & "DEG     "
        ElseIf X_Axis = 2 Then
            opnm = "CUR=" & Hidarizume(CurSor(1), 8, 0) & "%       "
            opnm = opnm & "CUR=" & Hidarizume(CurSor(3), 8, 0) & "%       "
            opnm = opnm & "CUR=" & Hidarizume(CurSor(5), 8, 0) & "%       "
        Else
            opnm = "TIME=" & Hidarizume(CurSor(1), 7, 0) & "ms      "
            opnm = opnm & "TIME=" & Hidarizume(CurSor(3), 7, 0) & "ms      "
            opnm = opnm & "TIME=" & Hidarizume(CurSor(5), 7, 0) & "ms      "
        End If
        Datas = pnum & "," & opnm
        swt.Write(Datas & ControlChars.CrLf)

        'Bitmap data
        pnum = 17
        Datas = pnum & "," & BitMapFnm
        ' The bitmap line appends four fixed numbers after the file name.
        Datas = Datas & ",1100,1100,1800,1800"
        swt.Write(Datas & ControlChars.CrLf)

        ' The header repeats for the second block, and this time the condition text appears in
        ' both modes.
        pnum = 1
        If MoniSw = 0 Then
            Datas = pnum & ",TORQUE CURVE HISTORY"
        Else
            Datas = pnum & ",TORQUE CURVE MONITOR"
        End If
        swt.Write(Datas & ControlChars.CrLf)

        'Project name out of print
        pnum = 2
        Datas = pnum & ",PROJECT NAME : " & pro.Name
        swt.Write(Datas & ControlChars.CrLf)

        'Read条件を出力
        pnum = 4
        If condsw = 1 Then
            opnm = "ALL"
        Else
            opnm = "NG"
        End If
        If MoniSw = 0 Then
            Datas = pnum & ",READ CONDITION:" & opnm
        Else
            Datas = pnum & ",MONITOR CONDITION:" & opnm
        End If
        swt.Write(Datas & ControlChars.CrLf)

        ' pwidth has dMax + 1 slots: slot 0 for the NO. column and slot c + 1 for Resulti(c).
        ' Slots of unprinted columns stay 0, so the split below takes empty slices for them.
        ReDim pwidth(dMax)

        'Result data out of print
        pnum = 15

        'RESULT No. Name out of print
        sp = Hidarizume("NO.", 5, 1)
        pwidth(0) = 5

        '--------------------------------------------------------------------

        For c = 0 To Resulti.GetLength(0) - 1
            If Resulti(c) <> 0 Then
                rsai = Resulti(c) - 1
                pwidth(c + 1) = selectLIST_EOR_RESULT_FLD_SZ(rsai)
                ' sp accumulates each printed column's label at its configured field width, in
                ' Resulti order.
                sp = sp & Hidarizume(GL_ResultAssign(rsai).Assign, selectLIST_EOR_RESULT_FLD_SZ(rsai), 0)
            End If
        Next

        'Result data out of print
        If ZenHanLength(sp) > PRT_MAX_COULMN Then
            Dim k As Integer
            Dim sp2 As String
            sp2 = ""
            k = 0
            Dim indx As Integer
            Dim sv As Integer
            indx = 0
            sv = 0
            For c = 0 To pwidth.GetLength(0) - 1
                If ZenHanLength(sp2) + pwidth(c) > PRT_MAX_COULMN Then
                    If sv Then
                        Datas = "%@" & sv.ToString("00") & pnum & "," & sp2
                    Else
                        Datas = pnum & "," & sp2
                    End If
                    swt.Write(Datas & ControlChars.CrLf)
                    sp2 = ""
                    indx = 0
                    sv = sv + 1
                End If
                ' k is the running character offset into sp, so each slice is exactly one column
                ' of pwidth(c) characters.
                sp2 = sp2 & sp.Substring(k, pwidth(c))
                k = k + pwidth(c)

                indx = indx + pwidth(c)
            Next
            ' A nonzero length is read as True, so whatever remains after the last flush is
            ' written as the final piece.
            If ZenHanLength(sp2) Then
                If sv Then
                    Datas = "%@" & sv.ToString("00") & pnum & "," & sp2
                Else
                    Datas = pnum & "," & sp2
                End If

                swt.Write(Datas & ControlChars.CrLf)
            End If
        Else
            Datas = pnum & "," & sp
            swt.Write(Datas & ControlChars.CrLf)
        End If

        'Result data out of print
        pnum = 16
        Dim OPc As Integer                                       'Print count

        OPc = 0
        ' dd is indexed (column, row); rows 0 through GetLength(1) - 2 are written and numbered
        ' from 1 by OPc.
        For row = 0 To dd.GetLength(1) - 2
            OPc = OPc + 1
            opnm = Hidarizume(OPc.ToString(), 4, 2) & " "

            For c = 0 To Resulti.GetLength(0) - 1
                If Resulti(c) <> 0 Then
                    ' Each value uses pwidth(c + 1), the same width as its header column, and the
                    ' split below walks the same pwidth list as the header split.
                    opnm = opnm & Hidarizume(dd(c, row), pwidth(c + 1), 0)
                End If
            Next

            'Result data out of print
            If ZenHanLength(opnm) > PRT_MAX_COULMN Then

                Dim k As Integer
                Dim sp2 As String
                sp2 = ""
                k = 0
                Dim indx As Integer
                Dim sv As Integer
                indx = 0
                sv = 0
                For c = 0 To pwidth.GetLength(0) - 1
                    If ZenHanLength(sp2) + pwidth(c) > PRT_MAX_COULMN Then
                        If sv Then
                            Datas = "%@" & sv.ToString("00") & pnum & "," & sp2
                        Else
                            Datas = pnum & "," & sp2
                        End If
                        swt.Write(Datas & ControlChars.CrLf)
                        sp2 = ""
                        indx = 0
                        sv = sv + 1
                    End If
                    ' The row counter and its trailing space form the first slice, cut with
                    ' pwidth(0) = 5.
                    sp2 = sp2 & opnm.Substring(k, pwidth(c))
                    k = k + pwidth(c)

                    indx = indx + pwidth(c)
                Next
                If ZenHanLength(sp2) Then
                    If sv Then
                        Datas = "%@" & sv.ToString("00") & pnum & "," & sp2
                    Else
                        Datas = pnum & "," & sp2
                    End If

                    swt.Write(Datas & ControlChars.CrLf)
                End If
            Else
                Datas = pnum & "," & opnm
                swt.Write(Datas & ControlChars.CrLf)
            End If

        Next

        'Close of output file
        Finally
            ' Closing in Finally releases the file handle even when a write throws.
            swt.Close()
        End Try

        ' Reaching here always returns True; failures surface as exceptions rather than as False.
        Return True

    End Function


    '*<FUNCTION>********************************************************************************
    '            Module Name : PrintOutMultiYoko
    '            Outline     : 横用紙での複数出力処理
    '*******************************************************************************************
    Function PrintOutMultiYoko(ByVal fnm As String, Optional ByVal fltPageScale As Single = 1.0!) As Boolean
        Dim raf As System.IO.StreamReader
        Dim buf(0) As String
        Dim ior As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ecode As Integer
        Dim prts As Integer
        Dim Prtm As Integer
        Dim oki As Integer
        Dim Printers() As String

        ecode = 0
        ReDim buf(0)

        ' With no printer available a message is shown and the function exits with the default
        ' result False.
        Printers = MdlHNRCommon.GetPrinterList()
        If IsNothing(Printers) = True Then
            MdlCommon.gMsgOut(48, "")
            Exit Function
        End If

        Try
            ' An unreadable file returns False before any preview.
            raf = New System.IO.StreamReader(fnm, System.Text.Encoding.Default)
        Catch ex As Exception
            Return False
        End Try

        Prtm = 0

        i = 0

        ' Lines are read into buf until end of file or until 501 lines are held (indices 0 to
        ' 500); the rest of a longer file is ignored.
        Do
            '印刷データ終了
            If raf.Peek = -1 Then
                Exit Do
            End If

            'ファイルデータの取り込み
            ReDim Preserve buf(i)
            buf(i) = raf.ReadLine

            '複数枚出力指定文字検索
            If buf(i).Length >= 4 Then
                If buf(i).Substring(0, 2) = "%@" Then
                    ' Val reads the two digits after "%@", e.g. "%@0216,..." gives 2.
                    prts = CInt(Val(buf(i).Substring(2, 2)))
                    If prts = 1 Then
                        buf(i - 1) = "%@00" & buf(i - 1)
                    End If
                    If prts > Prtm Then
                        Prtm = prts
                    End If
                    ecode = 1
                End If
            End If

            i = i + 1

            If i > 500 Then
                Exit Do
            End If
        Loop

        'File close
        raf.Close()
        raf = Nothing

        '非対象ファイルの場合の処理
        If ecode = 0 Then
            PrintPreviewProc(fnm, True, True, fltPageScale)
            Return True
        End If

        ' One page is produced per piece number from 0 to Prtm. Each pass rewrites the same work
        ' file and previews it before the next pass overwrites it.
        For ior = 0 To Prtm

            Dim opf As String
            Dim raf2 As System.IO.StreamWriter
            Dim fltOneBit As String

            '作業用ファイルの設定
            opf = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\Print_WorkData.dat"
            'オープン
            raf2 = New System.IO.StreamWriter(opf, False, System.Text.Encoding.Default)

            fltOneBit = "%@" & ior.ToString("00")

            '印刷データ書き込み
            For j = 0 To buf.GetLength(0) - 1
                ' Untagged lines go on every page, and title lines (starting "1,") gain "
                ' (page/total)", e.g. " (2/3)" on the second of three pages. A tagged line goes
                ' only to the page whose four-character tag matches, with the tag stripped, so
                ' "%@0116,..." is written as "16,..." when ior is 1.
                If buf(j).Length >= 4 Then
                    If buf(j).Substring(0, 2) <> "%@" Then
                        If buf(j).Substring(0, 2) = "1," Then
                            raf2.Write(buf(j) & " (" & (ior + 1).ToString & "/" & (Prtm + 1).ToString & ")" & vbCrLf)
                        Else
                            raf2.Write(buf(j) & vbCrLf)
                        End If
                    Else
                        If buf(j).Substring(0, 4) = fltOneBit Then
                            raf2.Write(buf(j).Substring(4, buf(j).Length - 4) & vbCrLf)
                        End If
                    End If
                Else
                    If buf(j).Substring(0, 2) = "1," Then
                        raf2.Write(buf(j) & " (" & (ior + 1).ToString & "/" & (Prtm + 1).ToString & ")" & vbCrLf)
                    Else
                        raf2.Write(buf(j) & vbCrLf)
                    End If
                End If
            Next
            'ファイルクローズ
            raf2.Close()

            'プレビュー処理
            PrintPreviewProc(opf, True, True, fltPageScale)

        Next

        Return True

    End Function

End Module
