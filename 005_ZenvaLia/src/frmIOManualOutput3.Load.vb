Partial Class frmIOManualOutput3

    ''' <summary>
    ''' Load (wired in New): shows the bits of the three words handed in by SetDecimal (binary
    ''' text, or decimal with bDec) in rows 1 to 3 under the byte headers.
    ''' </summary>
    Private Sub frmIOManualOutput3_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)

        ' バイト見出し (low, high)
        hd4 = ConstandDataReadDB("frmIOManualOutput_ByteHeader")
        If hd4.Length < 2 Then hd4 = New String() {"Low byte", "High byte"}

        For i As Integer = 0 To UBound(lngDecimal)
            Dim s As String = If(strNumeric(i), "")
            If Not bolDecimal AndAlso s <> "" AndAlso s.Trim("0"c, "1"c) = "" Then
                lngDecimal(i) = Convert.ToUInt32(s, 2)
            Else
                lngDecimal(i) = CUInt(Val(s))
            End If
            DispBit(Convert.ToString(CLng(lngDecimal(i)), 2), i + 1)
        Next i
        settingDisp(GL_System.Project(PIdx).Spindle(SIdx).SysPara)
    End Sub

End Class
