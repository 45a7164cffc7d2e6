' Each public Sub appends one change record to the list gVerify(Pidx).gVerifyDt at the slot
' gVerifycnt(Pidx). It grows the array one slot at a time and fills the speed, channel and job
' fields as 1-based text. It then looks up a language-specific Kind through ModelDataBase, falling
' back to an English literal, and takes Name from gTreeViewMsg. Last, it passes a fixed label, the
' item number and the from/to values to SetVerifyDt. Several variants then revisit the record just
' written to rewrite Set1 or turn raw from/to numbers into display names. This relies on
' SetVerifyDt having moved gVerifycnt(Pidx) past that record.
Option Strict Off
Option Explicit On

Imports HnrModbusMaster
Imports Modbus.Device
Imports System.IO.Ports
Imports Microsoft.Win32

Imports Hnr2kPrt
Imports ElmeRio
Partial Module MdlHNRCommon

#Region "Append from Hnr2000"
#End Region

    ''' <summary>
    ''' Adds one record for a Tool LED Assign change, with Sp stored 1-based and no channel, job or
    ''' PLC value.
    ''' </summary>
    Public Sub SetVerifyToolLedAssign(ByVal Sp As Integer, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        Try
            ' Ensures a slot exists at index gVerifycnt(Pidx): with a length of 3 and a count of
            ' 3, ReDim Preserve sets the upper bound to 3, giving a length of 4 and keeping the
            ' old entries.
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        ' Sp arrives 0-based, so 0 is stored as "1"; Ch, Job and Plc are blanked so values from an
        ' earlier use of the slot do not survive.
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        ' The Kind text comes from the first column of the first row returned for the given key
        ' and the current gLang.
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "13", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Tool LED Assign"
        ' When the query returns no rows, the English literal written just above stays as the
        ' Kind.
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        ' Name uses a fixed index into gTreeViewMsg, so each record type shows its own tree-view
        ' caption.
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(31)
        ' The fixed label passed here is separate from the localized Kind written above;
        ' SetVerifyDt receives the untouched from/to strings.
        Call SetVerifyDt("Tool LED Assign", no, FromDt, ToDt, Pidx)


    End Sub

    ''' <summary>
    ''' Same steps as the Tool LED record, with its own lookup key, fallback Kind and caption index.
    ''' </summary>
    Public Sub SetVerifySysInfo(ByVal Sp As Integer, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "3", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "System Information"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(2)
        Call SetVerifyDt("System Information", no, FromDt, ToDt, Pidx)


    End Sub

    ''' <summary>
    ''' Same steps as the other system-level records, with a different lookup key and fallback text.
    ''' </summary>
    Public Sub SetVerifyTraceArmSysInfo(ByVal Sp As Integer, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "14", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "TRACE ARM Sys Info"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        ' Name joins two captions with a single space between them.
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(32) + " " + gTreeViewMsg(37)
        Call SetVerifyDt("TRACE ARM Sys Info", no, FromDt, ToDt, Pidx)


    End Sub

    ''' <summary>
    ''' After the common steps, it labels the record with the panel and, when given, the position.
    ''' </summary>
    Public Sub SetVerifyTraceFasteningMoniSetting(ByVal Sp As Integer, _
                                                  ByVal no As Integer, _
                                                  ByVal PanelNo As Integer, _
                                                  ByVal PosNo As Integer, _
                                                  ByVal FromDt As String, _
                                                  ByVal ToDt As String, _
                                                  ByVal Pidx As Integer)
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "15", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Trace Fastening Monitor"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(36)
        Call SetVerifyDt("Trace Fastening Monitor", no, FromDt, ToDt, Pidx)

        ' A PanelNo of zero or less leaves Set1 as SetVerifyDt wrote it.
        If PanelNo > 0 Then
            ' PanelNo 3 with PosNo 0 gives "PANEL3", and with PosNo 2 gives "PANEL3 POSITION2"; a
            ' negative PosNo changes nothing. The index gVerifycnt(Pidx) - 1 reaches the record
            ' that SetVerifyDt just completed.
            If PosNo = 0 Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1 = "PANEL" & PanelNo.ToString()
            ElseIf PosNo > 0 Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1 = "PANEL" & PanelNo.ToString() & " POSITION" & PosNo.ToString()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Like the system-level records, but the channel number chno is also stored 1-based in Ch.
    ''' </summary>
    Public Sub SetVerifyMulti(ByVal Sp As Integer, _
                              ByVal chno As Integer, _
                              ByVal no As Integer, _
                              ByVal FromDt As String, _
                              ByVal ToDt As String, _
                              ByVal Pidx As Integer)
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = (chno + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "7", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "MultiChannel Parameter"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(11)
        Call SetVerifyDt("Multichannel Parameter", no, FromDt, ToDt, Pidx)

    End Sub

    ''' <summary>
    ''' Records a multichannel parameter change and then replaces the raw from/to values with
    ''' readable names. When bStage is False, FromStage and ToStage must be supplied and large
    ''' enough for the from/to values used as indexes.
    ''' </summary>
    Public Sub SetVerifyMultiResOrStage(ByVal Sp As Integer, _
                              ByVal chno As Integer, _
                              ByVal no As Integer, _
                              ByVal FromDt As String, _
                              ByVal ToDt As String, _
                              ByVal Pidx As Integer, _
                              ByVal bStage As Boolean, _
                              Optional ByVal FromStage() As Integer = Nothing, _
                              Optional ByVal ToStage() As Integer = Nothing)

        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = (chno + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "7", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "MultiChannel Parameter"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(11)
        Call SetVerifyDt("Multichannel Parameter", no, FromDt, ToDt, Pidx)
        ' Steps the counter back to the record SetVerifyDt just wrote, so the name edits below
        ' land on it; the counter is restored at the end.
        gVerifycnt(Pidx) = gVerifycnt(Pidx) - 1
        ' With bStage True, FromDt and ToDt are 1-based multichannel numbers: "4" shows the name
        ' of multichannel index 3.
        If bStage Then
            ' The value is parsed with CDbl, so a non-numeric string raises an exception here. A
            ' value of 0 or less keeps whatever SetVerifyDt stored.
            If CDbl(FromDt) > 0 Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = GetMultiChName(Pidx, Sp, CInt(CDbl(FromDt) - 1), False, False)
            End If
            If CDbl(ToDt) > 0 Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = GetMultiChName(Pidx, Sp, CInt(CDbl(ToDt) - 1), False, False)
            End If
        Else
            ' With bStage False, FromDt and ToDt are 1-based stage numbers, and the stage arrays
            ' map each stage to a 1-based multichannel number, where 0 means none.
            If CDbl(FromDt) > 0 Then
                ' Example: FromDt "2" with FromStage {5, 3} reads FromStage(1) = 3, giving "2st "
                ' followed by the name of multichannel index 2. A mapped value of 0 leaves the
                ' field unchanged.
                If FromStage(CInt(CDbl(FromDt) - 1)) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = FromDt.ToString() & "st " & GetMultiChName(Pidx, Sp, FromStage(CInt(CDbl(FromDt) - 1)) - 1, False, False)
                End If
            End If
            If CDbl(ToDt) > 0 Then
                If ToStage(CInt(CDbl(ToDt) - 1)) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = ToDt.ToString() & "st " & GetMultiChName(Pidx, Sp, ToStage(CInt(CDbl(ToDt) - 1)) - 1, False, False)
                End If
            End If
        End If
        ' Restores the counter so the next appended record does not overwrite this one.
        gVerifycnt(Pidx) = gVerifycnt(Pidx) + 1
    End Sub

    ''' <summary>
    ''' Records an ID area assignment change. The flags choose how the from/to values are shown: bId
    ''' keeps them raw, bCh or bJob selects channel or job names, and otherwise multichannel names
    ''' are used.
    ''' </summary>
    Public Sub SetVerifyIDAssign(ByVal Sp As Integer, ByVal chno As Integer, ByVal no As Integer, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer, ByVal bId As Boolean, ByVal bCh As Boolean, ByVal bJob As Boolean, Optional ByVal bExpand As Boolean = False)


        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = (chno + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "10", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "IDAreaAssign"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(28)
        Call SetVerifyDt("IDData Assign", no, FromDt, ToDt, Pidx)
        ' Points the counter back at the record just written so the edits below can address it
        ' directly.
        gVerifycnt(Pidx) = gVerifycnt(Pidx) - 1
        ' With bExpand, Row keeps chno 0-based while Set1 shows it 1-based, so chno 0 gives Row
        ' "0" and Set1 "1".
        If bExpand Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Row = CStr(chno)
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Set1 = CStr(chno + 1)
        End If

        ' When bId is True, the from/to values stay exactly as SetVerifyDt stored them.
        If bId = False Then
            ' bCh is checked before bJob, so if both are True, channel names are used.
            If bCh Then
                If CDbl(FromDt) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = GetChName(Pidx, Sp, CInt(CDbl(FromDt) - 1), False, False)
                End If
                If CDbl(ToDt) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = GetChName(Pidx, Sp, CInt(CDbl(ToDt) - 1), False, False)
                End If
            ElseIf bJob Then
                If CDbl(FromDt) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = GetJobChName(Pidx, Sp, CInt(CDbl(FromDt) - 1), False, False)
                End If
                If CDbl(ToDt) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = GetJobChName(Pidx, Sp, CInt(CDbl(ToDt) - 1), False, False)
                End If
            Else
                If CDbl(FromDt) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = GetMultiChName(Pidx, Sp, CInt(CDbl(FromDt) - 1), False, False)
                End If
                If CDbl(ToDt) > 0 Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = GetMultiChName(Pidx, Sp, CInt(CDbl(ToDt) - 1), False, False)
                End If
            End If
        End If
        ' Moves the counter forward again so the list length includes this record.
        gVerifycnt(Pidx) = gVerifycnt(Pidx) + 1

    End Sub


    ''' <summary>
    ''' Records a job parameter change. JNo is 0-based, and stp selects the step for step-level
    ''' items.
    ''' </summary>
    Public Sub SetVerifyJobPrm(ByVal Sp As Integer, _
                               ByVal JNo As Integer, _
                               ByVal no As Integer, _
                               ByVal FromDt As String, _
                               ByVal ToDt As String, _
                               ByVal Pidx As Integer, _
                               Optional ByVal stp As Integer = 0)

        ' A JNo of -1 gives 0, which leaves Job blank below instead of storing "0".
        Dim tmpJNo As Integer = JNo + 1

        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        If tmpJNo > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = tmpJNo.ToString()
        Else
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        End If
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "4", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Job Parameter"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(12)
        Call SetVerifyDt("JOB Parameter", no, FromDt, ToDt, Pidx)

        ' Only items 9 and 10 are step-level. If SetVerifyDt stored "STEP" in Set1, the 1-based
        ' two-digit step is appended: stp 0 gives "STEP01" and stp 11 gives "STEP12".
        If (no = 9 Or no = 10) Then
            If Trim(gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1) = "STEP" Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1 = Trim(gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1) & (stp + 1).ToString("00")
            End If


        End If

    End Sub

    ''' <summary>
    ''' Same as the job parameter record, but it uses its own lookup key and caption, and a
    ''' different range of step-level items.
    ''' </summary>
    Public Sub SetVerifyTraceJobPrm(ByVal Sp As Integer, _
                               ByVal JNo As Integer, _
                               ByVal no As Integer, _
                               ByVal FromDt As String, _
                               ByVal ToDt As String, _
                               ByVal Pidx As Integer, _
                               Optional ByVal stp As Integer = 0)


        Dim tmpJNo As Integer = JNo + 1

        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0

        End Try
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Spd = (Sp + 1).ToString()
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Ch = ""
        If tmpJNo > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = tmpJNo.ToString()
        Else
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Job = ""
        End If
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Plc = ""

        Dim dataBase As ModelDataBase = ModelDataBase.GetInstance()
        Dim ds As DataSet = dataBase.selectVerifyData("Kind", "11", gLang)
        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Trace Job Parameter"
        If ds.Tables(0).Rows.Count > 0 Then
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = CStr(ds.Tables(0).Rows(0)(0))
        End If

        gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(34)
        Call SetVerifyDt("Trace JOB Parameter", no, FromDt, ToDt, Pidx)

        ' Items 10 to 15 are step-level here, and each gets the same "STEP" plus two-digit suffix.
        ' Every other item number keeps the Set1 value that SetVerifyDt produced.
        Select Case no
            Case 10, 11, 12, 13, 14, 15
                If Trim(gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1) = "STEP" Then
                    gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1 = Trim(gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1) & (stp + 1).ToString("00")

                End If
        End Select

    End Sub


End Module
