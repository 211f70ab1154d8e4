Namespace vbAccelerator.Components.HotKey

    ''' <summary>
    ''' Handler signature for hotkey presses, which arrive as HotKeyPressedEventArgs.
    ''' </summary>
    Public Delegate Sub HotKeyPressedEventHandler(ByVal sender As Object, _
        ByVal e As HotKeyPressedEventArgs)

End Namespace
