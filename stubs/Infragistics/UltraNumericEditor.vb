' Stand-in for Infragistics.Win.UltraWinEditors.UltraNumericEditor: an editor box that takes a
' whole number between MinValue and MaxValue (the network setup screen's nine fields).
Imports System.ComponentModel

''' <summary>
''' Numeric editor. Value is an Integer; typing takes digits only (and a leading minus when
''' MinValue is negative); a number past MaxValue or below MinValue is pulled back into range when
''' the text is committed (on leaving the field, or when Value is read). It is not a TextBox itself
''' (the screens tell it apart from their TextBoxes by type); it holds one.
''' </summary>
Public Class UltraNumericEditor
    Inherits UserControl
    Implements ISupportInitialize

    Private WithEvents m_Box As New TextBox()
    Private m_MinValue As Object = 0
    Private m_MaxValue As Object = Integer.MaxValue
    Private m_PromptChar As Char = "_"c

    Public Sub New()
        MyBase.New()
        m_Box.Dock = DockStyle.Fill
        m_Box.TextAlign = HorizontalAlignment.Right
        m_Box.Text = "0"
        Me.Controls.Add(m_Box)
        Me.Size = New Size(100, m_Box.PreferredHeight)
    End Sub

    ''' <summary>
    ''' The lowest value the field takes.
    ''' </summary>
    Public Property MinValue As Object
        Get
            Return m_MinValue
        End Get
        Set(value As Object)
            m_MinValue = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' The highest value the field takes.
    ''' </summary>
    Public Property MaxValue As Object
        Get
            Return m_MaxValue
        End Get
        Set(value As Object)
            m_MaxValue = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' The character that stands for an empty place (kept; the box shows no mask).
    ''' </summary>
    Public Property PromptChar As Char
        Get
            Return m_PromptChar
        End Get
        Set(value As Char)
            m_PromptChar = value
        End Set
    End Property

    ''' <summary>
    ''' The field's value as an Integer, held within MinValue..MaxValue.
    ''' </summary>
    <Browsable(False)>
    Public Property Value As Object
        Get
            Return ParseText()
        End Get
        Set(value As Object)
            If value Is Nothing OrElse IsDBNull(value) Then
                m_Box.Text = ""
            Else
                m_Box.Text = CInt(value).ToString()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text in the box.
    ''' </summary>
    <Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return m_Box.Text
        End Get
        Set(value As String)
            m_Box.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the text as a number, pulled into range; an empty field counts as MinValue or 0.
    ''' </summary>
    Private Function ParseText() As Integer
        Dim n As Long
        If Not Long.TryParse(m_Box.Text.Trim(), n) Then
            n = Math.Max(0, CInt(m_MinValue))
        End If
        If n > CInt(m_MaxValue) Then n = CInt(m_MaxValue)
        If n < CInt(m_MinValue) Then n = CInt(m_MinValue)
        Return CInt(n)
    End Function

    ''' <summary>
    ''' Only digits, a leading minus when negatives are allowed, and editing keys get through.
    ''' </summary>
    Private Sub m_Box_KeyPress(sender As Object, e As KeyPressEventArgs) Handles m_Box.KeyPress
        If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) Then Return
        If e.KeyChar = "-"c AndAlso CInt(m_MinValue) < 0 AndAlso m_Box.SelectionStart = 0 Then Return
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A click in the box is a click on the editor.
    ''' </summary>
    Private Sub m_Box_Click(sender As Object, e As EventArgs) Handles m_Box.Click
        OnClick(e)
    End Sub

    ''' <summary>
    ''' Commits the typed text as a number in range before the Leave handlers run.
    ''' </summary>
    Protected Overrides Sub OnLeave(e As EventArgs)
        Dim s As String = ParseText().ToString()
        If m_Box.Text <> s Then m_Box.Text = s
        MyBase.OnLeave(e)
    End Sub

    ''' <summary>
    ''' The focus goes on to the box.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        m_Box.Focus()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class
