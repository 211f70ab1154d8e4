' Declares the handler type for HotKeyPressed, along with its event arguments. The arguments carry
' the pressed Keys combination in a read-only field that only the constructor sets.
Namespace vbAccelerator.Components.HotKey

    Public Delegate Sub HotKeyPressedEventHandler(ByVal sender As Object, _
        ByVal e As HotKeyPressedEventArgs)

End Namespace

Namespace vbAccelerator.Components.HotKey

    ''' <summary>
    ''' Tells a HotKeyPressed handler which key combination was pressed.
    ''' </summary>
    Public Class HotKeyPressedEventArgs
        Inherits EventArgs

        Private ReadOnly _hotKey As Keys

        Public Sub New(ByVal hotKey As Keys)
            _hotKey = hotKey
        End Sub

        Public ReadOnly Property HotKey() As Keys
            Get
                Return _hotKey
            End Get
        End Property

    End Class

End Namespace
