''' <summary>
''' Asks which controller file format a project is saved in when the project can't tell:
''' 1 = H8 (current), 2 = H7 (Type3), 3 = H6 (Type2) (SaveProjectFileNameSelect).
''' </summary>
Public Class frmSelectSettingType
    Inherits System.Windows.Forms.Form

    ''' <summary>The chosen format, 1 to 3; 0 until OK.</summary>
    Public SelectTypeNo As Integer

    Friend WithEvents RadioButtonType1 As RadioButton
    Friend WithEvents RadioButtonType2 As RadioButton
    Friend WithEvents RadioButtonType3 As RadioButton
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    ''' <summary>
    ''' Type1 starts checked and the three buttons share one parent, so exactly one is always
    ''' checked when OK is pressed.
    ''' </summary>
    Public Sub New()
        Me.RadioButtonType1 = New RadioButton
        Me.RadioButtonType2 = New RadioButton
        Me.RadioButtonType3 = New RadioButton
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.RadioButtonType1.SetBounds(20, 15, 220, 20)
        Me.RadioButtonType1.Text = "H8 (Type4)"
        Me.RadioButtonType1.Checked = True
        Me.RadioButtonType2.SetBounds(20, 40, 220, 20)
        Me.RadioButtonType2.Text = "H7 (Type3)"
        Me.RadioButtonType3.SetBounds(20, 65, 220, 20)
        Me.RadioButtonType3.Text = "H6 (Type2)"
        Me.OK_Button.SetBounds(84, 100, 75, 25)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.SetBounds(165, 100, 75, 25)
        Me.Cancel_Button.Text = "Cancel"
        ' Cancel closes without touching SelectTypeNo, so the caller sees 0 and can tell it apart
        ' from a choice.
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(252, 137)
        Me.Controls.AddRange(New Control() {Me.RadioButtonType1, Me.RadioButtonType2, Me.RadioButtonType3, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectSettingType"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "File type"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Maps the checked button to a number, for example "H7 (Type3)" gives 2. The Else branch
    ''' covers Type3, because one of the three is always checked.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        If RadioButtonType1.Checked Then
            SelectTypeNo = 1
        ElseIf RadioButtonType2.Checked Then
            SelectTypeNo = 2
        Else
            SelectTypeNo = 3
        End If
        ' DialogResult.OK tells the caller that SelectTypeNo now holds 1, 2 or 3.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
