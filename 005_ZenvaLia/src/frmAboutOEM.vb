''' <summary>
''' Help &gt; Version for the OEM build (CONST_TOGGLE_TYPE = HA_OEM): the same facts without the
''' maker's name.
''' </summary>
Public Class frmAboutOEM
    Inherits frmAbout

    Private Sub frmAboutOEM_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Name = "frmAboutOEM"
        Me.Text = "About"
        LabelCopyright.Text = ""
    End Sub

End Class
