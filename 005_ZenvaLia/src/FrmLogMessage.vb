''' <summary>
''' Shows queued log messages: each timer tick moves everything in the shared GL_System.alLogMessage
''' list into the text box and scrolls to the end, and closing the form clears GL_System.blShowData.
''' </summary>
Public Class FrmLogMessage
    Public PIdx As Integer
    Public SIdx As Integer
    Private Data As New ArrayList
    Private dispData As New ArrayList
    Private _fm As clsFormOption

    Private Sub FrmLogMessage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GL_System.blShowData = False
    End Sub

    Private Sub FrmLogMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub TimerMessage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMessage.Tick

        ' An empty queue leaves the text box and its scroll position untouched.
        If GL_System.alLogMessage.Count = 0 Then Exit Sub
        Dim alda As ArrayList
        ' The loop reads this copy, so the shared list can be emptied straight away.
        alda = CType(GL_System.alLogMessage.Clone, ArrayList)
        GL_System.alLogMessage.Clear()
        Dim strMsg As String = ""
        For i As Integer = 0 To alda.Count - 1
            strMsg &= alda(i).ToString & vbNewLine
        Next
        TextBoxLog.Text &= strMsg
        ' Moving the caret to the end before scrolling keeps the newest message in view.
        TextBoxLog.SelectionStart = TextBoxLog.Text.Length
        TextBoxLog.ScrollToCaret()
    End Sub

End Class
