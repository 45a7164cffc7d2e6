' Copies the user's paper, orientation, preview and printer choices from this dialog into the
' shared GL_StartIni settings when OK is clicked, then closes it with an OK result.
Imports ElmeRio

Partial Public Class frmPrintPage

    Private hd() As String

    Private _fm As clsFormOption

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmPrintPage_Load
    End Sub

    ''' <summary>
    ''' OKボタンをクリックした時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        '印刷設定変更
        GL_StartIni.PRINT_PAPER = Me.ComboBoxPaper.SelectedIndex
        ' Vertical is stored as 1 and horizontal as 0.
        If Me.RadioButtonVertical.Checked Then
            GL_StartIni.PRINT_ORIENT = 1
        Else
            GL_StartIni.PRINT_ORIENT = 0
        End If
        If Me.CheckBoxPre.Checked = True Then
            GL_StartIni.PRINT_PRE = 1
        Else
            GL_StartIni.PRINT_PRE = 0
        End If

        ' Reads the printer name at the selected index, so a printer must be selected before OK is
        ' pressed.
        GL_StartIni.PRINT_NAME = ComboBoxPrinter.Items(Me.ComboBoxPrinter.SelectedIndex)

        ' Setting DialogResult closes a modal dialog and returns OK from ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Both orientation buttons share this handler, so horizontal always ends up as the opposite of
    ''' vertical.
    ''' </summary>
    Private Sub RadioButtonVertical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonVertical.CheckedChanged, RadioButtonHorizontal.CheckedChanged
        '片方だけ押せるように設定
        If Me.RadioButtonVertical.Checked Then
            Me.RadioButtonHorizontal.Checked = False
        Else
            Me.RadioButtonHorizontal.Checked = True
        End If
    End Sub

End Class
