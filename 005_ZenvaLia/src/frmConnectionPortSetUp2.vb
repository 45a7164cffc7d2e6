''' <summary>
''' Name and COM port of one serial connection (the COM twin of frmConnectionPortSetup1):
''' a new entry when Nm and Com are empty, else an edit of that entry.
''' </summary>
Public Class frmConnectionPortSetUp2
    Inherits System.Windows.Forms.Form

    ''' <summary>Connection name, read on open and written back on OK.</summary>
    Public Nm As String = ""
    ''' <summary>COM port name (COM1 ...), read on open and written back on OK.</summary>
    Public Com As String = ""
    ''' <summary>Names of the other entries; a new name must differ from them.</summary>
    Public eszOtherName() As String

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxNm As TextBox
    Friend WithEvents ComboBoxCom As ComboBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        Me.Label1 = New Label
        Me.Label2 = New Label
        Me.TextBoxNm = New TextBox
        Me.ComboBoxCom = New ComboBox
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.Label1.SetBounds(12, 15, 80, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Name"
        Me.TextBoxNm.SetBounds(95, 12, 170, 20)
        Me.TextBoxNm.Name = "TextBoxNm"
        Me.Label2.SetBounds(12, 43, 80, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "COM port"
        Me.ComboBoxCom.SetBounds(95, 40, 170, 20)
        Me.ComboBoxCom.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxCom.Name = "ComboBoxCom"
        Me.OK_Button.SetBounds(109, 75, 75, 25)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.SetBounds(190, 75, 75, 25)
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Text = "Cancel"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(277, 112)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.TextBoxNm, Me.Label2, Me.ComboBoxCom, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnectionPortSetUp2"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmConnectionPortSetUp2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ComboBoxCom.Items.Clear()
        For Each p As Object In GetComPort()
            ComboBoxCom.Items.Add(p.ToString)
        Next p
        If Com <> "" AndAlso Not ComboBoxCom.Items.Contains(Com) Then ComboBoxCom.Items.Add(Com)
        TextBoxNm.Text = Nm
        If Com <> "" Then
            ComboBoxCom.SelectedItem = Com
        ElseIf ComboBoxCom.Items.Count > 0 Then
            ComboBoxCom.SelectedIndex = 0
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Name and port must be given (message 3), and the name must be new (message 110).
        If TextBoxNm.Text.Trim = "" OrElse ComboBoxCom.SelectedItem Is Nothing Then
            gMsgOut(3, "")
            Exit Sub
        End If
        If eszOtherName IsNot Nothing Then
            For i As Integer = 0 To eszOtherName.Length - 1
                If eszOtherName(i) IsNot Nothing AndAlso TextBoxNm.Text.Trim = eszOtherName(i).Trim AndAlso TextBoxNm.Text.Trim <> Nm Then
                    gMsgOut(110, "")
                    Exit Sub
                End If
            Next i
        End If
        Nm = TextBoxNm.Text.Trim
        Com = ComboBoxCom.SelectedItem.ToString
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
