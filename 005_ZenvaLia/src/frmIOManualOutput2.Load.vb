Partial Class frmIOManualOutput2

    ''' <summary>
    ''' Load (wired in New): shows the bits of the value handed in by SetDecimal (binary text, or
    ''' decimal with bDec) in a grid of its own width (8, 16 or 32 bits) under the byte headers.
    ''' </summary>
    Private Sub frmIOManualOutput2_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)

        ' バイト見出し (low, high)
        hd4 = ConstandDataReadDB("frmIOManualOutput_ByteHeader")
        If hd4.Length < 2 Then hd4 = New String() {"Low byte", "High byte"}

        If strNumeric Is Nothing Then strNumeric = ""
        If Not bolDecimal AndAlso strNumeric <> "" AndAlso strNumeric.Trim("0"c, "1"c) = "" Then
            lngDecimal = Convert.ToUInt32(strNumeric, 2)
            m_iLeng = strNumeric.Length
        Else
            lngDecimal = CUInt(Val(strNumeric))
            m_iLeng = Convert.ToString(CLng(lngDecimal), 2).Length
        End If
        DispBit(Convert.ToString(CLng(lngDecimal), 2))
        settingDisp(GL_System.Project(PIdx).Spindle(SIdx).SysPara)
    End Sub

End Class
