Namespace vbAccelerator.Components.HotKey
''' <summary>
''' Represents the event that gets raised when a hot key gets
''' pressed.  To use this class, you need to create an event
''' handler which accepts a HotKeyPressedEventArgs as 
''' parameter.
''' </summary>
Public Class HotKeyPressedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Set only through the Friend constructor, so handlers cannot create their own instances.
    ''' </summary>
    Private m_hotKey As HotKey

    ''' <summary>
    ''' If this event handler takes a HotKeyPressedEventArgs as a parameter the
    ''' hotKey property will provide the <see cref="vbAccelerator.Components.HotKey.HotKey" /> object that raised the
    ''' event.  You can retrieve specific information about the "pressed" HotKey
    ''' through this property, for example what Keys triggered the press, what the 
    ''' hotKey id is, etc.
    ''' </summary>
    Public ReadOnly Property HotKey() As Object
        Get
            ' Typed as Object, so callers must cast to HotKey to read its keys or id.
            Return m_hotKey
        End Get
    End Property

    ' Internal constructor which takes a HotKey.  The user should not be able to create
    ' instances themselves.
    Friend Sub New(ByVal pressedKey As HotKey)
        ' Stored as given; Nothing is not rejected here.
        m_hotKey = pressedKey
    End Sub

End Class

End Namespace
