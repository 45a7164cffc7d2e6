''' <summary>
''' Renames a project (tab double-click): the project name and the name of each spindle.
''' </summary>
Public Class frmProjectName
    Inherits System.Windows.Forms.Form

    ''' <summary>Project name, read on open and written back on OK.</summary>
    Public ProjectName As String
    ''' <summary>Project index into GL_System.Project.</summary>
    Public PIdx As Integer
    ''' <summary>Spindle names, one a spindle.</summary>
    Public CName() As String

    Friend WithEvents LabelName As Label
    Friend WithEvents TextBoxName As TextBox
    Friend WithEvents GridCName As DataGridView
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    ''' <summary>
    ''' Builds the whole layout in code. With StartPosition set to Manual, the window opens at its
    ''' Location, which this class never sets.
    ''' </summary>
    Public Sub New()
        Me.LabelName = New Label
        Me.TextBoxName = New TextBox
        Me.GridCName = New DataGridView
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.LabelName.SetBounds(12, 15, 90, 18)
        Me.LabelName.Text = "Project name"
        Me.TextBoxName.SetBounds(105, 12, 215, 20)
        ' MaxLength only limits typed text, so a longer ProjectName set before Load is still shown
        ' in full.
        Me.TextBoxName.MaxLength = 32
        Me.GridCName.SetBounds(12, 42, 308, 150)
        ' Users can't add or delete rows, so the grid keeps one row per CName entry and the OK
        ' handler can index rows by n.
        Me.GridCName.AllowUserToAddRows = False
        Me.GridCName.AllowUserToDeleteRows = False
        Me.GridCName.RowHeadersWidth = 60
        Me.GridCName.Columns.Add("CName", "Spindle name")
        Me.GridCName.Columns(0).Width = 220
        Me.OK_Button.SetBounds(164, 202, 75, 25)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.SetBounds(245, 202, 75, 25)
        Me.Cancel_Button.Text = "Cancel"
        ' Cancel closes the dialog with DialogResult.Cancel and leaves ProjectName and CName as
        ' they were. OK has no DialogResult, so its click handler can refuse to close.
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(332, 238)
        Me.Controls.AddRange(New Control() {Me.LabelName, Me.TextBoxName, Me.GridCName, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectName"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "Project name"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' ProjectName and CName must be set before the form is shown. Row headers count from 1, so
    ''' CName(0) is listed as spindle 1.
    ''' </summary>
    Private Sub frmProjectName_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        TextBoxName.Text = ProjectName
        GridCName.Rows.Clear()
        ' With no CName array, the grid stays empty and only the name is edited.
        If CName Is Nothing Then Exit Sub
        For n As Integer = 0 To CName.Length - 1
            GridCName.Rows.Add(CName(n))
            GridCName.Rows(n).HeaderCell.Value = (n + 1).ToString
        Next n
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' A project without a name can't be saved, so an empty name is not taken.
        If Trim(TextBoxName.Text) = "" Then
            TextBoxName.Focus()
            Exit Sub
        End If
        ' Commits a cell still in edit mode, so its typed text is read below.
        GridCName.EndEdit()
        ProjectName = Trim(TextBoxName.Text)
        If CName IsNot Nothing Then
            For n As Integer = 0 To CName.Length - 1
                ' An empty cell has a Nothing value and becomes "". The array the caller assigned
                ' to CName is overwritten in place.
                CName(n) = CStr(If(GridCName.Rows(n).Cells(0).Value, ""))
            Next n
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
