''' <summary>
''' Handler signature taking a sender and GraphicsEventArgs with surface, printer flag and page.
''' </summary>
Public Delegate Sub CurrentPageChangedEventHandler(ByVal sender As Object, ByVal e As GraphicsEventArgs)
