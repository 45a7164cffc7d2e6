' A label that flashes its background. Each timer tick flips bBlink and repaints, and OnPaint
' picks the colour from nMode: plain when stopped, orange flashes when paused and green when
' running, then draws a one-pixel black border.
Option Strict Off
Option Explicit On
Public Class ctlBlinkLabel

	Private bBlink As Boolean
	Private nMode As Integer

	<System.Diagnostics.DebuggerHidden()> _
	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
		MyBase.OnPaint(e)
		If nMode = 0 Then
			Me.BackColor = System.Drawing.SystemColors.Control
		ElseIf nMode = 1 Then 'pause
			If bBlink = True Then
				Me.BackColor = System.Drawing.Color.Orange
			Else
				Me.BackColor = System.Drawing.SystemColors.Control
			End If
		Else
			If bBlink = True Then
				Me.BackColor = System.Drawing.Color.Green
			Else
				Me.BackColor = System.Drawing.SystemColors.Control
			End If
		End If

		e.Graphics.DrawLine(System.Drawing.Pens.Black, 0, 0, Me.Width, 0)
		e.Graphics.DrawLine(System.Drawing.Pens.Black, 0, 0, 0, Me.Height)
		' The right and bottom lines use Width - 1 and Height - 1 because the last visible pixel
		' column or row is one less than the size.
		e.Graphics.DrawLine(System.Drawing.Pens.Black, Me.Width - 1, 0, Me.Width - 1, Me.Height)
		e.Graphics.DrawLine(System.Drawing.Pens.Black, 0, Me.Height - 1, Me.Width, Me.Height - 1)
		
	End Sub
	
	Public Sub StartBlink()
		nMode = 2 ' Run
	End Sub
	
	Public Sub StopBlink()
		nMode = 0
		bBlink = False
	End Sub
	
	Public Sub PauseBlink()
		nMode = 1
	End Sub
	
	<System.Diagnostics.DebuggerHidden()> _
	Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		If bBlink = True Then
			bBlink = False
		Else
			bBlink = True
		End If
		
		' Refresh repaints at once so OnPaint reads the new bBlink. A mode change by itself shows
		' only at the next tick or repaint.
		Refresh()
		
	End Sub
End Class
