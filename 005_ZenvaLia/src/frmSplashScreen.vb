''' <summary>
''' Start screen shown by My.Application while the main window loads: product name and version.
''' </summary>
Public NotInheritable Class frmSplashScreen
    Inherits System.Windows.Forms.Form

    Private LabelTitle As Label
    Private LabelVersion As Label

    Public Sub New()
        Me.LabelTitle = New Label
        Me.LabelVersion = New Label
        ' Layout stays suspended until ResumeLayout at the end, so docking is worked out once,
        ' after both labels are added.
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.Dock = DockStyle.Fill
        Me.LabelTitle.Font = New Font("Arial", 20.0!, FontStyle.Bold)
        Me.LabelTitle.ForeColor = Color.White
        Me.LabelTitle.TextAlign = ContentAlignment.MiddleCenter
        Me.LabelTitle.Text = My.Application.Info.Title
        '
        'LabelVersion
        '
        Me.LabelVersion.Dock = DockStyle.Bottom
        Me.LabelVersion.Height = 30
        Me.LabelVersion.ForeColor = Color.White
        Me.LabelVersion.TextAlign = ContentAlignment.MiddleCenter
        Me.LabelVersion.Text = "Version " & My.Application.Info.Version.ToString()
        '
        'frmSplashScreen
        '
        Me.BackColor = Color.FromArgb(0, 64, 128)
        Me.ClientSize = New Size(400, 200)
        ' Docking runs from the last control added to the first, so the Bottom label takes its 30
        ' pixels first and the Fill label gets what is left; swapping these two Adds lets the
        ' title cover the whole form.
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.LabelVersion)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Name = "frmSplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

End Class
