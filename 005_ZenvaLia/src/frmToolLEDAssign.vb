''' <summary>
''' Tool LED assignment of one spindle: for each tool event (STR_TOOLLEDASSIGN, in its order)
''' the LED colour and whether it flashes. OK keeps the change in the project (Update = 1).
''' </summary>
Public Class frmToolLEDAssign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller must set these before Load, because Load and every handler index
    ''' GL_System.Project and Spindle with them.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer
    Private _fm As clsFormOption
    ''' <summary>The LED fields of STR_TOOLLEDASSIGN, one a row.</summary>
    Private ledFields As New List(Of Reflection.FieldInfo)

    Friend WithEvents GridLed As DataGridView
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        Me.GridLed = New DataGridView
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.GridLed.Name = "GridLed"
        Me.GridLed.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.GridLed.SetBounds(8, 8, 424, 400)
        Me.GridLed.AllowUserToAddRows = False
        Me.GridLed.AllowUserToDeleteRows = False
        Me.GridLed.RowHeadersVisible = False
        ' OK_Button_Click reads the colour and flash cells by column index 1 and 2, so the columns
        ' must stay in this order.
        Dim colName As New DataGridViewTextBoxColumn With {.HeaderText = "LED", .ReadOnly = True, .Width = 200}
        Dim colColor As New DataGridViewComboBoxColumn With {.HeaderText = "Color", .Width = 110}
        ' The combo items are the enum names. ReDrawAfterUpload fills the cells with ToString of
        ' each value, and OK reads them back with Enum.Parse, so display and parse use the same
        ' names.
        colColor.Items.AddRange([Enum].GetNames(GetType(LED_ASSIGN_COLOR)))
        Dim colFlash As New DataGridViewComboBoxColumn With {.HeaderText = "Flash", .Width = 90}
        colFlash.Items.AddRange([Enum].GetNames(GetType(LED_ASSIGN_FLASH)))
        Me.GridLed.Columns.AddRange(New DataGridViewColumn() {colName, colColor, colFlash})
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.OK_Button.SetBounds(276, 416, 75, 25)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Cancel_Button.SetBounds(357, 416, 75, 25)
        Me.Cancel_Button.Text = "Cancel"
        Me.ClientSize = New Size(440, 450)
        Me.Controls.AddRange(New Control() {Me.GridLed, Me.OK_Button, Me.Cancel_Button})
        Me.Name = "frmToolLEDAssign"
        Me.Text = "Tool LED assignment"
        Me.ResumeLayout(False)
        ' Only fields of type STR_LEDASSIGN are taken, so Update and any other fields are skipped.
        ' The list is built once, and row i maps to ledFields(i) in both ReDrawAfterUpload and OK.
        For Each fi As Reflection.FieldInfo In GetType(STR_TOOLLEDASSIGN).GetFields()
            If fi.FieldType Is GetType(STR_LEDASSIGN) Then ledFields.Add(fi)
        Next fi
    End Sub

    Private Sub frmToolLEDAssign_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _fm = New clsFormOption(Me)
        gFrmPosSize(Me, 0, 0)
        GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Flag = True
        ' For SIdx 0 the title ends in " [1]", because the spindle number shown is 1-based.
        Me.Text = Me.Text & " - " & GL_System.Project(PIdx).Name & " [" & (SIdx + 1).ToString & "]"
        ReDrawAfterUpload()
    End Sub

    ''' <summary>
    ''' Shows the spindle's LED assignment again (after a load, a read or a write).
    ''' </summary>
    Public Sub ReDrawAfterUpload()
        Dim names As ArrayList = ConstandDataReadDBPlusOtherData("frmToolLEDAssign_Sheet")
        Dim led As Object = GL_System.Project(PIdx).Spindle(SIdx).ToolLedAssign
        GridLed.Rows.Clear()
        For i As Integer = 0 To ledFields.Count - 1
            Dim a As STR_LEDASSIGN = CType(ledFields(i).GetValue(led), STR_LEDASSIGN)
            ' Each names entry is a String array whose element 1 is the caption. Rows beyond the
            ' list use the field name instead.
            Dim caption As String = If(i < names.Count, CType(names(i), String())(1), ledFields(i).Name)
            GridLed.Rows.Add(caption, a.Color.ToString, a.Flash.ToString)
        Next i
        ' The flag is cleared after the grid is refilled, so a refill never counts as a user
        ' change.
        GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Edit = False
    End Sub

    Private Sub GridLed_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GridLed.CellValueChanged
        ' A RowIndex of -1 is not a data cell, so it does not mark the form as edited.
        If e.RowIndex >= 0 Then GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Edit = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' EndEdit commits a combo still open for editing, so its value is read below and
        ' CellValueChanged can still set the edit flag.
        GridLed.EndEdit()
        ' a ValueType box: an Object one is copied on each use and would lose the SetValue
        Dim led As ValueType = GL_System.Project(PIdx).Spindle(SIdx).ToolLedAssign
        For i As Integer = 0 To ledFields.Count - 1
            Dim a As STR_LEDASSIGN
            a.Color = CType([Enum].Parse(GetType(LED_ASSIGN_COLOR), CStr(GridLed.Rows(i).Cells(1).Value)), LED_ASSIGN_COLOR)
            a.Flash = CType([Enum].Parse(GetType(LED_ASSIGN_FLASH), CStr(GridLed.Rows(i).Cells(2).Value)), LED_ASSIGN_FLASH)
            ' Every SetValue writes into the same boxed copy, so all fields build up in led before
            ' it is unboxed.
            ledFields(i).SetValue(led, a)
        Next i
        Dim newLed As STR_TOOLLEDASSIGN = CType(led, STR_TOOLLEDASSIGN)
        ' The fields are written back even without an edit. Update = 1 on the assignment and the
        ' project is set only when a change was made.
        If GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Edit Then
            newLed.Update = 1
            GL_System.Project(PIdx).Update = 1
        End If
        GL_System.Project(PIdx).Spindle(SIdx).ToolLedAssign = newLed
        ' The flag is cleared before Close, so FormClosing does not ask to discard changes that
        ' were just kept.
        GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Edit = False
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub frmToolLEDAssign_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing with unsaved changes asks first (message 44: discard changes?).
        If GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Edit AndAlso GL_CloseFlag = False Then
            If gMsgOut(44, "") <> DialogResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' The open and edit flags are cleared only when the close is not cancelled.
        gFrmPosSize(Me, 1, 0)
        GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmToolLEDAssign_Edit = False
    End Sub

End Class
