''' <summary>
''' Serializable record of one form's name, index, window state, position and size. Both
''' constructors reset every field first, with MultiFormIdx at -1 and WindowState Normal, and the
''' three-argument one then sets name, width and height.
''' </summary>
<Serializable()> _
Public Class clsFrmPosSize

	Public Name As String
	Public MultiFormIdx As Integer
	Public WindowState As Integer
	Public Xpos As Integer
	Public Ypos As Integer
	Public Width As Integer
	Public Height As Integer

	Sub New()
		init()
	End Sub

	Sub New(ByVal iName As String, ByVal iWidth As Integer, ByVal iHeight As Integer)
		init()
		Name = iName
		Width = iWidth
		Height = iHeight
	End Sub

	Private Sub init()
		Name = ""
		MultiFormIdx = -1
		WindowState = Windows.Forms.FormWindowState.Normal
		Xpos = 0
		Ypos = 0
		Width = 0
		Height = 0
	End Sub

End Class
