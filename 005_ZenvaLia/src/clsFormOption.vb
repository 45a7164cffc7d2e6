' Makes a click on any nested control activate the stored form: AddMouseClickEventHandler walks
' the control tree depth-first and hooks each descendant's MouseClick to AllControl_MouseClick.
Option Strict Off
Option Explicit On

Public Class clsFormOption

	Private _me As System.Windows.Forms.Form = Nothing

	Sub New(ByVal _form As System.Windows.Forms.Form)
		_me = _form
	End Sub

	Sub AddMouseClickEventHandler(ByVal obj As Object)
		Dim ctrls As System.Windows.Forms.Control
		Dim ctrl As System.Windows.Forms.Control
		ctrls = obj
		' With no form from the constructor, obj becomes the target, so obj must then be a Form.
		If _me Is Nothing Then
			_me = obj
		End If
		For Each ctrl In ctrls.Controls
			If ctrl.HasChildren = True Then
				Call AddMouseClickEventHandler(ctrl)
			End If
			AddHandler ctrl.MouseClick, AddressOf AllControl_MouseClick
		Next
	End Sub
	
	Sub AllControl_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		_me.Activate ()
	End Sub
End Class
