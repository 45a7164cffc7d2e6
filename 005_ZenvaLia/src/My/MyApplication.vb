' Handles application startup: the first launch stores a lone command-line argument in
' GL_StartArgv, and each later launch is passed to the running instance's main window, which opens
' a single argument or is brought forward with a message.
Namespace My
    Partial Class MyApplication

        Private Sub MyApplication_Startup _
               (ByVal sender As Object, _
                ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) _
               Handles Me.Startup

            Dim hWnd As System.IntPtr

            '---Specification of the main window is made valid here.
            hWnd = frmMdiMain.Handle

            '---Command line argument is read here.
            If (e.CommandLine.Count = 1) Then
                ' Only exactly one argument is kept; zero or several arguments leave GL_StartArgv
                ' empty.
                GL_StartArgv = e.CommandLine.Item(0)
            Else
                GL_StartArgv = ""
            End If
        End Sub


        Private Sub MyApplication_StartupNextInstance _
               (ByVal sender As Object, _
                ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) _
               Handles Me.StartupNextInstance

            If (e.CommandLine.Count = 1) Then
                ' The menus are redrawn after the project opens.
                frmMdiMain.projectOpen(e.CommandLine.Item(0))
                menuDisp()
            Else
                frmMdiMain.Activate()
                gMsgOut(45, "")
            End If
        End Sub

        Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean

            ' Set the display time of the splash screen to .8 seconds.
            Me.MinimumSplashScreenDisplayTime = 800

            ' The base call's result decides whether startup proceeds.
            Return MyBase.OnInitialize(commandLineArgs)
        End Function
    End Class
End Namespace
