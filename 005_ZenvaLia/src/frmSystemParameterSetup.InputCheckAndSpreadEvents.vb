' Checks and reacts to edits in the parameter spread on the system parameter setup form.
' EditModeOn saves the active cell's value in objPreviousValues before editing starts.
' FpSpread_Change then checks the new value and puts that saved value back if the check fails or
' the cell is left empty. Three radio buttons share one handler that expands or collapses the
' first-level row groups, or redraws through kaniDisp. ChangeFontStyle sets the font of column 3,
' and making it bold also sets the edit flags.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmSystemParameterSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True as soon as any of the 15 rows from 99 to 113 holds "0" in column 3; for
    ''' example, i = 4 checks row 103. It returns False only when none of them does.
    ''' </summary>
    Private Function InputCheck(ByVal dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel) As Boolean
        ' ̫äÚü›ãÿé§ôÑ«Ö‡Ä
        Dim checkFlg As Boolean = False
        Dim i As Integer
        For i = 0 To 14
            If dataModel.GetValue(i + 99, 3).ToString = "0" Then
                checkFlg = True
                Exit For
            End If
        Next i
        InputCheck = checkFlg
    End Function

	Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
		Me.Close()
    End Sub
    ''' <summary>
    ''' The buttons are told apart by their Tag (0, 1 or any other value), read late-bound under
    ''' Option Strict Off; the handler acts only when that Tag differs from grFlag, which then keeps
    ''' it.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton3.CheckedChanged, RadioButton2.CheckedChanged
        'òæ² RadioButton(1)•ğ«Û¢ÈÎÅ‚

        If grFlag <> eventSender.tag Then
            grFlag = eventSender.tag

            '¢ü¯Èûºøó”Í¢ü¯øõ·éƒı“´úTrue,áã
            If grFlag = 0 Then
                'RadioButton1(0)•ğ«Û
                With FpSpread_Sheet
                    Dim rngGrps() As FarPoint.Win.Spread.RangeGroupInfo
                    ' Takes the level-1 row range groups, and the third argument True expands each
                    ' of them.
                    rngGrps = .Rows.GetRangeGroupInfo(1)
                    If rngGrps IsNot Nothing AndAlso rngGrps.Length > 0 Then
                        Dim grp As FarPoint.Win.Spread.RangeGroupInfo
                        For Each grp In rngGrps
                            .ExpandRangeGroup(grp, True, True)
                        Next
                    End If
                End With
            ElseIf grFlag = 1 Then
                'RadioButton1(1)•ğ«Û
                With FpSpread_Sheet
                    Dim rngGrps() As FarPoint.Win.Spread.RangeGroupInfo
                    rngGrps = .Rows.GetRangeGroupInfo(1)
                    If rngGrps IsNot Nothing AndAlso rngGrps.Length > 0 Then
                        Dim grp As FarPoint.Win.Spread.RangeGroupInfo
                        For Each grp In rngGrps
                            ' Here the third argument is False, so the same groups are collapsed.
                            .ExpandRangeGroup(grp, True, False)
                        Next
                    End If
                End With
            Else
                'RadioButton1(2)•ğ«Û
                FpSpread.SuspendLayout()
                kaniDisp()
                FpSpread.ResumeLayout(True)
            End If
        End If
    End Sub
    Private Sub FpSpread_Change(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread.Change
        Dim col As Integer
        Dim row As Integer
        Dim ret As Boolean

        ' While bInitial is set, changes are neither checked nor restyled.
        If Not bInitial Then
            '// Set current sheet
            With FpSpread_Sheet
                col = eventArgs.Column
                row = eventArgs.Row
                ' data check
                If spdDataModelSheet.GetValue(eventArgs.Row, eventArgs.Column) IsNot Nothing _
                   AndAlso spdDataModelSheet.GetValue(eventArgs.Row, eventArgs.Column).ToString <> "" Then
                    ret = checkNumCheck(row, spdDataModelSheet.GetValue(eventArgs.Row, eventArgs.Column))
                    ' For rows 69, 70 and 71, the result of checkNumCheck is replaced by the
                    ' dotted-address check, so only that check decides.
                    If eventArgs.Row = 69 Or eventArgs.Row = 70 Or eventArgs.Row = 71 Then
                        ret = CheckIpAddress(spdDataModelSheet.GetValue(eventArgs.Row, eventArgs.Column))
                    End If
                    If ret = False Then
                        .SetActiveCell(eventArgs.Row, eventArgs.Column)
                        ' Restores the value that FpSpread1_EditModeOn saved when editing began.
                        .Cells(eventArgs.Row, eventArgs.Column).Value = objPreviousValues
                    End If
                Else
                    ' An emptied cell also gets its previous value back, so a value can be
                    ' replaced but not cleared.
                    spdDataModelSheet.SetValue(eventArgs.Row, eventArgs.Column, objPreviousValues)
                End If
            End With
            ' Runs after every checked change, including one whose value was just restored.
            Call DispChangeDataFont(eventArgs.Row)
        End If
    End Sub
    Private Function CheckIpAddress(ByVal data As Object) As Boolean
        Dim valArray() As String
        Dim retValue As Boolean = False
        Dim tmpData As String
        tmpData = data.ToString

        If IpAddrCheck(tmpData) = False Then
            Return False
        End If
        valArray = tmpData.Split("."c)
        If valArray.GetLength(0) >= 4 Then
            retValue = True
        End If
        Return retValue
    End Function
    Private Sub FpSpread_ComboSelChange(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread.ComboSelChange
        ' Ends edit mode as soon as a combo item is picked.
        FpSpread.EditMode = False

    End Sub
    Private Sub FpSpread1_EditModeOn(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles FpSpread.EditModeOn
        ' Must run before editing so that FpSpread_Change has a value to restore.
        objPreviousValues = FpSpread_Sheet.ActiveCell.Value
    End Sub
    Private Sub FpSpread_EditModeStarting(ByVal sender As Object, ByVal e As EditModeStartingEventArgs) Handles FpSpread.EditModeStarting
        ' Activates the form that holds the spread when editing starts.
        FpSpread.FindForm.Activate()
    End Sub
    Private Sub FpSpread1_SubEditorOpening(ByVal eventSender As Object, ByVal eventArgs As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles FpSpread.SubEditorOpening
        ' Cancel the SubEditor if it is a date time celltype
        If TypeOf FpSpread.ActiveSheet.GetCellType(eventArgs.Row, eventArgs.Column) Is DateTimeCellType Then
            eventArgs.Cancel = True
            ' Cancel the SubEditor if it is a number celltype
        ElseIf TypeOf FpSpread.ActiveSheet.GetCellType(eventArgs.Row, eventArgs.Column) Is NumberCellType Then
            eventArgs.Cancel = True
        End If
    End Sub
    Private Sub ChangeFontStyle(ByVal theRow As Integer, ByVal row As Integer, ByVal bBold As Boolean)
        Dim simpleStyle As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim objStyleInfo As StyleInfo

        With FpSpread_Sheet
            simpleStyle = .Models.Style

            ' A negative theRow applies the change to any row; otherwise the change is made only
            ' when theRow equals row.
            If theRow = row Or theRow < 0 Then
                '··¯ï´̣“´úÕª¨ªØ
                objStyleInfo = simpleStyle.GetCompositeInfo(row, 3, -1, Nothing)
                If bBold = True Then
                    .Cells(row, 3).Font = New Font(objStyleInfo.Font.Name, objStyleInfo.Font.Size, FontStyle.Bold)
                    chgMsgOn = True
                    ' Only the bold case sets chgMsgOn and the spindle's edit flag; switching back
                    ' to Regular leaves both unchanged.
                    GL_System.Project(PIdx).Spindle(SIdx).frmSystemParameterSetup_Edit = True
                Else
                    .Cells(row, 3).Font = New Font(objStyleInfo.Font.Name, objStyleInfo.Font.Size, FontStyle.Regular)
                End If
            End If
        End With
    End Sub

End Class
