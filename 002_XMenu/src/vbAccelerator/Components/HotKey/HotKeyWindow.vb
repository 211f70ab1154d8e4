Namespace vbAccelerator.Components.HotKey
    ''' <summary>
    ''' Print-desktop and print-window handlers get a plain EventArgs with no extra data.
    ''' </summary>
    Public Delegate Sub PrintDesktopPressedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub PrintWindowPressedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
End Namespace

Namespace vbAccelerator.Components.HotKey

    ''' <summary>
    ''' A hidden window that owns system-wide hot keys (user32's RegisterHotKey) and raises
    ''' HotKeyPressed when Windows reports one with WM_HOTKEY. Where user32 is not to be had, as
    ''' under Mono on Linux, AddHotKey returns False and nothing else changes.
    ''' </summary>
    Public Class HotKeyWindow
        Inherits NativeWindow

        Public Event HotKeyPressed As HotKeyPressedEventHandler

        Private Const WM_HOTKEY As Integer = &H312
        Private Const MOD_ALT As Integer = &H1
        Private Const MOD_CONTROL As Integer = &H2
        Private Const MOD_SHIFT As Integer = &H4

        Private Declare Function RegisterHotKey Lib "user32" (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
        Private Declare Function UnregisterHotKey Lib "user32" (ByVal hWnd As IntPtr, ByVal id As Integer) As Boolean

        ' Registered hot keys by their id.
        Private ReadOnly hotKeys As New Collections.Generic.Dictionary(Of Integer, Keys)
        Private nextId As Integer = 1

        Public Sub New()
            Dim params As New CreateParams
            params.Caption = "XMenu hot keys"
            Me.CreateHandle(params)
        End Sub

        ''' <summary>
        ''' Registers a key with its Alt, Control and Shift modifiers, e.g. Keys.Control Or Keys.M.
        ''' </summary>
        Public Function AddHotKey(ByVal hotKey As Keys) As Boolean
            Dim modifiers As Integer = 0
            If (hotKey And Keys.Alt) = Keys.Alt Then modifiers = modifiers Or MOD_ALT
            If (hotKey And Keys.Control) = Keys.Control Then modifiers = modifiers Or MOD_CONTROL
            If (hotKey And Keys.Shift) = Keys.Shift Then modifiers = modifiers Or MOD_SHIFT
            Try
                If Not RegisterHotKey(Me.Handle, nextId, modifiers, hotKey And Keys.KeyCode) Then Return False
            Catch ex As DllNotFoundException
                Return False
            Catch ex As EntryPointNotFoundException
                Return False
            End Try
            hotKeys.Add(nextId, hotKey)
            nextId += 1
            Return True
        End Function

        Public Sub RemoveHotKeys()
            For Each id As Integer In hotKeys.Keys
                UnregisterHotKey(Me.Handle, id)
            Next
            hotKeys.Clear()
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_HOTKEY AndAlso hotKeys.ContainsKey(m.WParam.ToInt32) Then
                RaiseEvent HotKeyPressed(Me, New HotKeyPressedEventArgs(hotKeys(m.WParam.ToInt32)))
            End If
            MyBase.WndProc(m)
        End Sub

    End Class

End Namespace
