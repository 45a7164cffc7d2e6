Partial Class frmSystemSetup

    ''' <summary>
    ''' Load (wired in New, and called again after Update has read the controller): shows the
    ''' project's system information, one row a spindle, and the socket tray information of
    ''' spindle 0 where the controller has a tray (its tab is shown only then); restores the
    ''' window position and marks the spindle's window as open.
    ''' </summary>
    Private Sub frmSystemSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Load also runs again after Update, so this guard keeps the first-time work to one pass.
        ' Without it the project name would be appended to the title a second time and the stored
        ' window position applied again over the current one.
        If _fm Is Nothing Then
            _fm = New clsFormOption(Me)
            SetFormComponentName(Me)
            Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
            Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
            gFrmPosSize(Me, 0, 0, -1)
        End If
        ' The flag is set on every Load, including the reload after Update.
        GL_System.Project(PIdx).Spindle(SIdx).frmSystemSetup_Flag = True

        With GL_System.Project(PIdx)
            ' Each row i is spindle i. Setting RowCount drops rows left over from an earlier load
            ' that had more spindles.
            FpSpread1_Sheet1.RowCount = .SpindleCnt
            For i As Integer = 0 To .SpindleCnt - 1
                With .Spindle(i)
                    ' The code address is shown as stored. The parameter sheet shows the same
                    ' value less 1, so the two windows can differ by one for the same spindle.
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.Spd).Value = .SysPara.S_PRM_CODE_ADDRESS
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ToolType).Value = .SysInfo.strToolType
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.GearRatio).Value = .SysInfo.dblToolIntGear
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.Ext_Ratio).Value = .SysInfo.dblToolExtGear
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.InitialZero).Value = .SysInfo.intToolInitial0
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.CheckValue).Value = .SysInfo.intToolCheckValue
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ToolSerial).Value = .SysInfo.strToolSerialNum
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.CycleCnt).Value = .SysInfo.lngTighteningID
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ControllerSerial).Value = .SysInfo.strBlock0SerialNum
                    ' The two version strings are joined with a dash, so "A" and "B" show as
                    ' "A-B".
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ControllerSVer).Value = .SysInfo.strH8SVer & "-" & .SysInfo.strSHVer
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.RemoteIoMount).Value = .SysInfo.strRemoteIOMount
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ToolSVer).Value = .CordlessInfo.ToolSoftVer1
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ToolServoSVer).Value = .CordlessInfo.ServoDriverSoftVersion
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ToolTransBoadSVer).Value = .CordlessInfo.TransBoardSoftVer
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.ToolWirelessSVer).Value = .CordlessInfo.ToolWirelessMdlSoftVer
                    FpSpread1_Sheet1.Cells(i, enmSheetCol.IfWirelessSVer).Value = .CordlessInfo.WirelessModuleSoftVer
                End With
            Next i
            ' the cordless tool's versions only for a cordless controller
            For c As Integer = enmSheetCol.ToolSVer To enmSheetCol.IfWirelessSVer
                ' The loop covers every enmSheetCol value from ToolSVer to IfWirelessSVer. Any
                ' column placed between them in the enum would be hidden and shown along with
                ' them.
                FpSpread1_Sheet1.Columns(c).Visible = (.ControllerType = Enum_ControllerType.Handy2000CordLess)
            Next c

            ' socket tray: one row a tray, all read through spindle 0
            If .IsSocketTrayAvailable Then
                ' The Contains check keeps a reload from adding the tab a second time.
                If Not TabControl1.TabPages.Contains(TabSTrayInfo) Then TabControl1.TabPages.Add(TabSTrayInfo)
                Dim tray As STR_SOCKET_TRAY_SYS_INFO = .Spindle(0).SocketTrayInfo
                ' When there is no type array, the tray sheet is left as the last load set it.
                If tray.SocketTrayType IsNot Nothing Then
                    ' The row count comes from SocketTrayType alone, so SocketTraySerial and
                    ' SocketTraySVer must be at least as long.
                    ShSocektTrayInfo.RowCount = tray.SocketTrayType.Length
                    For i As Integer = 0 To tray.SocketTrayType.Length - 1
                        ' The number column is 1-based, so tray index 0 shows as 1.
                        ShSocektTrayInfo.Cells(i, enmSheetColSTray.No).Value = i + 1
                        ShSocektTrayInfo.Cells(i, enmSheetColSTray.STrayType).Value = tray.SocketTrayType(i)
                        ShSocektTrayInfo.Cells(i, enmSheetColSTray.STraySerial).Value = tray.SocketTraySerial(i)
                        ShSocektTrayInfo.Cells(i, enmSheetColSTray.STraySVer).Value = tray.SocketTraySVer(i)
                    Next i
                End If
            Else
                TabControl1.TabPages.Remove(TabSTrayInfo)
            End If
        End With
    End Sub

End Class
