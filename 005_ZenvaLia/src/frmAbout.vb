''' <summary>
''' Help &gt; Version: program name, version and the file version the program writes.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelProduct As Label
    Friend WithEvents LabelVersion As Label
    Friend WithEvents LabelFileVersion As Label
    Friend WithEvents LabelCopyright As Label
    Friend WithEvents OKButton As Button

    ''' <summary>
    ''' Controls are built and placed in code with fixed pixel bounds; OK closes the dialog through
    ''' its DialogResult, with no click handler.
    ''' </summary>
    Public Sub New()
        Me.LabelProduct = New Label
        Me.LabelVersion = New Label
        Me.LabelFileVersion = New Label
        Me.LabelCopyright = New Label
        Me.OKButton = New Button
        Me.SuspendLayout()
        Me.LabelProduct.SetBounds(20, 15, 320, 24)
        ' The product label keeps the form's font family, enlarged to 12 points and bold.
        Me.LabelProduct.Font = New Font(Me.Font.FontFamily, 12.0!, FontStyle.Bold)
        Me.LabelVersion.SetBounds(20, 45, 320, 18)
        Me.LabelFileVersion.SetBounds(20, 65, 320, 18)
        Me.LabelCopyright.SetBounds(20, 85, 320, 18)
        Me.OKButton.SetBounds(265, 115, 75, 25)
        Me.OKButton.Text = "OK"
        Me.OKButton.DialogResult = DialogResult.OK
        Me.AcceptButton = Me.OKButton
        Me.ClientSize = New Size(360, 155)
        Me.Controls.AddRange(New Control() {Me.LabelProduct, Me.LabelVersion, Me.LabelFileVersion, Me.LabelCopyright, Me.OKButton})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = String.Format("About {0}", My.Application.Info.Title)
        LabelProduct.Text = My.Application.Info.ProductName
        ' An empty ProductName falls back to the assembly title.
        If LabelProduct.Text = "" Then LabelProduct.Text = My.Application.Info.Title
        LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        ' Each number is padded to two digits and CONST_BETA is appended as it is: 2, 1, 5 and "b"
        ' give "File version 02.01.05b".
        LabelFileVersion.Text = String.Format("File version {0:00}.{1:00}.{2:00}{3}", CONST_MAJOR, CONST_MINOR, CONST_BUILD, CONST_BETA)
        LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

End Class
