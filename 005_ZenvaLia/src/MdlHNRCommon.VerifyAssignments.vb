' Appends rows to the per-index Verify lists. Each public routine fills one gVerifyDt entry in
' gVerify(Pidx) with a one-based Spd, a Kind text, a Name from gTreeViewMsg and From/To values.
' The Kind text is looked up from the model database by code, with an English fallback.
' gVerifycnt(Pidx) holds how many entries are filled and is also the index of the next free slot,
' so the array is grown by one slot whenever it is full, before anything is written.
' SetVerifyFieldbus and SetVerifyIOAssign write that slot and advance the count themselves, while
' SetVerifyPlcLadder and SetVerifyResultAssign call SetVerifyDt and then edit entries around the
' count.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Partial Module MdlHNRCommon

#Region "4.Verifyリスト"

    '******************************************************************************
    '  機能      : PLC設定情報をVerifyリストにセットする
    '
    '  返り値    : なし
    '
    '  機能説明  :
    '
    '  備考      :
    '
    '******************************************************************************
    '***** 18-7-27
    Public Sub SetVerifyPlcLadder(ByVal Sp As Integer, ByVal no As Integer, _
                ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer, ByVal nIndex As Integer, ByVal PlcTimerList() As String)

        Dim db As ModelDataBase
        Dim recset As DataSet
        Dim Idx As Object
        Dim F_Wk As String
        Dim T_Wk As String

        '###236 redim preserve に変更
        Try
            ' Grows only when the filled count has reached the array length; ReDim Preserve to
            ' upper bound gVerifycnt gives exactly one free slot and keeps existing entries, e.g.
            ' length 3 with count 3 becomes length 4 with index 3 free.
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ' GetLength on an array that is Nothing throws, so this starts a fresh one-slot list
            ' and resets the count, dropping anything counted before.
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try

        F_Wk = ""
        T_Wk = ""
        ' Only the no = 1 case turns the raw values into display text: a blank stays blank,
        ' anything above 9999 is blanked, and other values are divided by ten and shown with one
        ' decimal, e.g. "125" becomes "12.5" and "10000" becomes blank.
        If no = 1 Then
            If FromDt = "" Then
                F_Wk = ""
            ElseIf Trim(FromDt) > 9999 Then
                F_Wk = ""
            Else
                F_Wk = Format(Val(Trim(FromDt) / 10), "0.0")
            End If
            If ToDt = "" Then
                T_Wk = ""
            ElseIf Trim(ToDt) > 9999 Then
                T_Wk = ""
            Else
                T_Wk = Format(Val(Trim(ToDt) / 10), "0.0")
            End If
        End If
        '******
        Call SetVerifyDt("Plc Ladder", no, FromDt, ToDt, Pidx)
        ' The entry to fill is taken as the one just before the count after SetVerifyDt has run,
        ' so this must follow that call; Idx is then used for every write below.
        Idx = gVerifycnt(Pidx) - 1
        With gVerify(Pidx).gVerifyDt(Idx)
            .Spd = (Sp + 1).ToString
            .Ch = ""
            .Job = ""
            db = ModelDataBase.GetInstance()
            ' Kind code 8 is looked up in the current language; the English text set next stays
            ' when no row comes back.
            recset = db.selectVerifyData("Kind", CStr(8), gLang)
            gVerify(Pidx).gVerifyDt(Idx).Kind = "PLC Ladder"
            If recset.Tables(0).Rows.Count > 0 Then
                gVerify(Pidx).gVerifyDt(Idx).Kind = DirectCast(recset.Tables(0).Rows(0).Item(0), String)
            End If
            gVerify(Pidx).gVerifyDt(Idx).Name = gTreeViewMsg(30)
            If no = 1 Then
                gVerify(Pidx).gVerifyDt(Idx).Plc = ""
                ' Set2 takes the list element after nIndex when there is one, e.g. with four
                ' elements nIndex 2 gives PlcTimerList(3) and nIndex 3 gives blank.
                If nIndex < PlcTimerList.GetLength(0) - 1 Then
                    gVerify(Pidx).gVerifyDt(Idx).Set2 = PlcTimerList(nIndex + 1)
                Else
                    gVerify(Pidx).gVerifyDt(Idx).Set2 = ""
                End If
                gVerify(Pidx).gVerifyDt(Idx).FromDt = F_Wk
                gVerify(Pidx).gVerifyDt(Idx).ToDt = T_Wk
            Else
                ' Other no values show the one-based nIndex in Plc and put the first list element
                ' in ToDt, leaving FromDt and Set2 blank.
                .Plc = (nIndex + 1).ToString
                gVerify(Pidx).gVerifyDt(Idx).Set2 = ""
                gVerify(Pidx).gVerifyDt(Idx).FromDt = ""
                gVerify(Pidx).gVerifyDt(Idx).ToDt = PlcTimerList(0)
            End If
        End With

    End Sub
    '******************************************************************************
    '  機能      : フィールドバス情報をVerifyリストにセットする
    '
    '  返り値    : なし
    '
    '  機能説明  :
    '
    '  備考      :
    '
    '******************************************************************************
    Public Sub SetVerifyFieldbus(ByVal Sp As Integer, ByVal iIdx As Integer, ByVal no1 As String, ByVal no2 As String, ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)
        Dim db As ModelDataBase
        Dim recset As DataSet

        '###236 redim preserve に変更
        Try
            ' Same growth and reset step as the other routines, so the slot at the count exists
            ' before the With below targets it.
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try

        ' Writes straight into the free slot at the count and advances the count only after every
        ' field is set, so the next call lands on the next slot.
        With gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            .Spd = (Sp + 1).ToString
            .Ch = ""
            .Job = ""
            .Plc = ""
            db = ModelDataBase.GetInstance()
            ' Kind code 9, with the English text kept when the lookup returns no row.
            recset = db.selectVerifyData("Kind", CStr(9), gLang)
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Fieldbus I/O Assign"
            If recset.Tables(0).Rows.Count > 0 Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = DirectCast(recset.Tables(0).Rows(0).Item(0), String)
            End If
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(27)
            ' Row holds iIdx as text, and Set1, Set2, FromDt and ToDt carry the caller's strings
            ' unchanged.
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Row = iIdx.ToString
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Set1 = no1
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Set2 = no2
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Unit = ""
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).FromDt = FromDt
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).ToDt = ToDt
        End With
        gVerifycnt(Pidx) = gVerifycnt(Pidx) + 1
    End Sub

    '******************************************************************************
    '  機能      : ＩＯアサイン情報をVerifyリストにセットする
    '
    '  返り値    : なし
    '
    '  機能説明  :
    '
    '  備考      :
    '
    '******************************************************************************
    Public Sub SetVerifyIOAssign(ByVal Sp As Integer, ByVal Grp As Integer, ByVal no As Integer, _
                            ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer)

        Dim F_Wk As String
        Dim wkFromDt As Integer
        Dim db As ModelDataBase
        Dim recset As DataSet
        Dim wkKind() As String
        Dim wkKind2 As String
        Dim T_Wk As String
        Dim wkToDt As Integer

        '###236 redim preserve に変更
        Try
            ' Same growth and reset step, so the slot at the current count exists before the With
            ' block writes to it.
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try

        ' アサインされているかのみチェック
        With gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            .Spd = (Sp + 1).ToString
            .Ch = ""
            .Job = ""
            .Plc = ""
            db = ModelDataBase.GetInstance()
            ' Kind code 6, with the English text kept when the lookup returns no row.
            recset = db.selectVerifyData("Kind", CStr(6), gLang)
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "I/O Assign"
            If recset.Tables(0).Rows.Count > 0 Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = DirectCast(recset.Tables(0).Rows(0).Item(0), String)
            End If
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(25)

            ' Val reads the leading number of the text, so a blank or non-numeric value gives 0
            ' and shows the first ghd_VIO_IN entry instead of a signal name.
            wkToDt = CInt(Val(ToDt))
            If wkToDt = 0 Then
                T_Wk = ghd_VIO_IN(0) ' "未使用"
            Else
                ' Groups 1 to 3 and 7 to 9 resolve the number with GetVirtualSignalName first
                ' argument 0, groups 4 to 6 and 10 to 12 with 1; any other group leaves the text
                ' blank.
                Select Case Grp
                    Case 1 ' input
                        T_Wk = GetVirtualSignalName(0, wkToDt)
                    Case 2 ' switch
                        T_Wk = GetVirtualSignalName(0, wkToDt)
                    Case 3
                        T_Wk = GetVirtualSignalName(0, wkToDt)
                    Case 4 ' output
                        T_Wk = GetVirtualSignalName(1, wkToDt)
                    Case 5 ' driver
                        T_Wk = GetVirtualSignalName(1, wkToDt)
                    Case 6 ' retention
                        T_Wk = GetVirtualSignalName(1, wkToDt)
                    Case 7 ' input
                        T_Wk = GetVirtualSignalName(0, wkToDt)
                    Case 8 ' switch
                        T_Wk = GetVirtualSignalName(0, wkToDt)
                    Case 9
                        T_Wk = GetVirtualSignalName(0, wkToDt)
                    Case 10 ' output
                        T_Wk = GetVirtualSignalName(1, wkToDt)
                    Case 11 ' driver
                        T_Wk = GetVirtualSignalName(1, wkToDt)
                    Case 12 ' retention
                        T_Wk = GetVirtualSignalName(1, wkToDt)
                    Case Else
                        T_Wk = ""
                End Select
            End If

            ' The From value goes through the same zero check and group mapping as the To value.
            wkFromDt = CInt(Val(FromDt))
            If wkFromDt = 0 Then
                F_Wk = ghd_VIO_IN(0)    ' "未使用"
            Else
                Select Case Grp
                    Case 1 ' input
                        F_Wk = GetVirtualSignalName(0, wkFromDt)
                    Case 2 ' switch
                        F_Wk = GetVirtualSignalName(0, wkFromDt)
                    Case 3
                        F_Wk = GetVirtualSignalName(0, wkFromDt)
                    Case 4 ' output
                        F_Wk = GetVirtualSignalName(1, wkFromDt)
                    Case 5 ' driver
                        F_Wk = GetVirtualSignalName(1, wkFromDt)
                    Case 6 ' retention
                        F_Wk = GetVirtualSignalName(1, wkFromDt)
                    Case 7 ' input
                        F_Wk = GetVirtualSignalName(0, wkFromDt)
                    Case 8 ' switch
                        F_Wk = GetVirtualSignalName(0, wkFromDt)
                    Case 9
                        F_Wk = GetVirtualSignalName(0, wkFromDt)
                    Case 10 ' output
                        F_Wk = GetVirtualSignalName(1, wkFromDt)
                    Case 11 ' driver
                        F_Wk = GetVirtualSignalName(1, wkFromDt)
                    Case 12 ' retention
                        F_Wk = GetVirtualSignalName(1, wkFromDt)
                    Case Else
                        F_Wk = ""
                End Select
            End If

            ' The group's row (row, group name, ...) names the group in Set1; Kind stays as set above.
            recset = db.selectVerifyData("I/O Assign", Grp.ToString, gLang)
            ' The group row's first column is comma-separated text whose second field, trimmed,
            ' becomes Set1, e.g. "a, b" gives "b"; with no row, the ",,," default gives a blank
            ' Set1.
            wkKind2 = ",,,"
            If recset.Tables(0).Rows.Count > 0 Then
                wkKind2 = DirectCast(recset.Tables(0).Rows(0).Item(0), String)
            End If
            wkKind = wkKind2.Split(",")
            .Row = ""
            .Set1 = Trim(wkKind(1))
            ' Set2 records the assignment number no, while Row and Unit are left blank.
            .Set2 = no.ToString
            .Unit = ""
            .FromDt = F_Wk
            .ToDt = T_Wk
        End With
        ' Advancing the count here makes this slot part of the list and points the next call at a
        ' new slot.
        gVerifycnt(Pidx) = gVerifycnt(Pidx) + 1

    End Sub

    '******************************************************************************
    '  機能      : 判定条件情報をVerifyリストにセットする
    '
    '  返り値    : なし
    '
    '  機能説明  :
    '
    '  備考      :
    '
    '******************************************************************************
    Public Sub SetVerifyResultAssign(ByVal Sp As Integer, ByVal no As Integer, _
            ByVal FromDt As String, ByVal ToDt As String, ByVal Pidx As Integer, ByVal DisplayName As String)

        Dim db As ModelDataBase
        Dim recset As DataSet

        '###236 redim preserve に変更
        Try
            If gVerify(Pidx).gVerifyDt.GetLength(0) <= gVerifycnt(Pidx) Then
                ReDim Preserve gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))
            End If
        Catch ex As Exception
            ReDim gVerify(Pidx).gVerifyDt(0)
            gVerifycnt(Pidx) = 0
        End Try

        ' The With target is fixed here at the slot index held before SetVerifyDt runs, so Spd,
        ' Ch, Job, Plc, Kind and Name are written to that slot.
        With gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx))

            .Spd = (Sp + 1).ToString
            .Ch = ""
            .Job = ""
            .Plc = ""
            db = ModelDataBase.GetInstance()
            ' Kind code 5, with the English text kept when the lookup returns no row.
            recset = db.selectVerifyData("Kind", CStr(5), gLang)
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = "Fastening Result Assign"
            If recset.Tables(0).Rows.Count > 0 Then
                gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Kind = DirectCast(recset.Tables(0).Rows(0).Item(0), String)
            End If
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx)).Name = gTreeViewMsg(26)

            ' SetVerifyDt fills the remaining fields, and Set1 is then written to the entry at the
            ' count minus one after that call; this routine does not advance the count itself.
            Call SetVerifyDt("Result Assign", no, FromDt, ToDt, Pidx) 'ok
            gVerify(Pidx).gVerifyDt(gVerifycnt(Pidx) - 1).Set1 = DisplayName

        End With

    End Sub

#End Region


End Module
