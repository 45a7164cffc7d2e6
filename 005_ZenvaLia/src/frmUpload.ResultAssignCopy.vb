' Makes every spindle of a project share the result-assignment settings of one source spindle,
' handling the four result-assignment sets independently. For each set, the copy happens only when
' at least one spindle has that set's Update flag equal to 1. The source is the first spindle
' whose Type is 1, and its set overwrites the same set on every other spindle. If no spindle has
' Type 1, that set is left unchanged.
Option Strict Off
Option Explicit On
Partial Public Class frmUpload
    Inherits System.Windows.Forms.Form
#Region "Upload Data"
#Region "[Update Data]"
    ''' <summary>
    ''' pro is passed ByRef, so the overwritten spindle entries reach the caller's project.
    ''' </summary>
    Private Sub ResultAssignCopy(ByRef pro As MdlHNRHeader.STR_PROJECT)
        Dim i As Integer
        Dim flgFind As Boolean
        ' With zero or one spindle there is no other spindle to copy into.
        If pro.SpindleCnt <= 1 Then Exit Sub
        '******************************
        '1,2,3,4열 결과 할당 같게
        '******************************
        Dim sp As Integer
        Dim ra As MdlHNRHeader.STR_RESULTASSIGN
        Dim rc As Integer
        Dim ra2 As MdlHNRHeader.STR_RESULTASSIGN
        Dim rc2 As Integer
        Dim ra3 As MdlHNRHeader.STR_RESULTASSIGN
        Dim rc3 As Integer
        Dim ra4 As MdlHNRHeader.STR_RESULTASSIGN
        flgFind = False
        ' The flag on any spindle triggers the copy, not only the flag on the source spindle.
        For i = 0 To pro.SpindleCnt - 1
            If (pro.Spindle(i).ResultAssign.Update = 1) Then
                flgFind = True
                Exit For
            End If
        Next i
        If (flgFind) Then
            sp = -1
            ' The first spindle with Type 1 is the source; later Type 1 spindles are overwritten
            ' like the others.
            For i = 0 To pro.SpindleCnt - 1
                If (pro.Spindle(i).Type = 1) Then
                    sp = i
                    Exit For
                End If
            Next i
            If (sp >= 0) Then
                ' After Exit For, i still holds the source index, so Spindle(i) here is
                ' Spindle(sp). Example: with three spindles and Spindle(1).Type = 1,
                ' Spindle(1).ResultAssign goes to spindles 0 and 2.
                ra = pro.Spindle(i).ResultAssign
                For i = 0 To pro.SpindleCnt - 1
                    If (i <> sp) Then
                        pro.Spindle(i).ResultAssign = ra
                    End If
                Next i
            End If
        End If
        ' The second set repeats the same search and copy, with rc holding the source index.
        flgFind = False
        For i = 0 To pro.SpindleCnt - 1
            If (pro.Spindle(i).ResultAssign2.Update = 1) Then
                flgFind = True
                Exit For
            End If
        Next i
        If (flgFind) Then
            rc = -1
            For i = 0 To pro.SpindleCnt - 1
                If (pro.Spindle(i).Type = 1) Then
                    rc = i
                    Exit For
                End If
            Next i
            If (rc >= 0) Then
                ra2 = pro.Spindle(i).ResultAssign2
                For i = 0 To pro.SpindleCnt - 1
                    If (i <> rc) Then
                        pro.Spindle(i).ResultAssign2 = ra2
                    End If
                Next i
            End If
        End If
        ' The third set uses rc2 as its source index.
        flgFind = False
        For i = 0 To pro.SpindleCnt - 1
            If (pro.Spindle(i).ResultAssign3.Update = 1) Then
                flgFind = True
                Exit For
            End If
        Next i
        If (flgFind) Then
            rc2 = -1
            For i = 0 To pro.SpindleCnt - 1
                If (pro.Spindle(i).Type = 1) Then
                    rc2 = i
                    Exit For
                End If
            Next i
            If (rc2 >= 0) Then
                ra3 = pro.Spindle(i).ResultAssign3
                For i = 0 To pro.SpindleCnt - 1
                    If (i <> rc2) Then
                        pro.Spindle(i).ResultAssign3 = ra3
                    End If
                Next i
            End If
        End If
        ' The fourth set uses rc3 as its source index.
        flgFind = False
        For i = 0 To pro.SpindleCnt - 1
            If (pro.Spindle(i).ResultAssign4.Update = 1) Then
                flgFind = True
                Exit For
            End If
        Next i
        If (flgFind) Then
            rc3 = -1
            For i = 0 To pro.SpindleCnt - 1
                If (pro.Spindle(i).Type = 1) Then
                    rc3 = i
                    Exit For
                End If
            Next i
            If (rc3 >= 0) Then
                ra4 = pro.Spindle(i).ResultAssign4
                For i = 0 To pro.SpindleCnt - 1
                    If (i <> rc3) Then
                        pro.Spindle(i).ResultAssign4 = ra4
                    End If
                Next i
            End If
        End If
    End Sub
#End Region
#End Region
End Class
