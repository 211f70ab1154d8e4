Namespace vbAccelerator.Components.HotKey
    ''' <summary>
    ''' Print-desktop and print-window handlers get a plain EventArgs with no extra data.
    ''' </summary>
    Public Delegate Sub PrintDesktopPressedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub PrintWindowPressedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
End Namespace
