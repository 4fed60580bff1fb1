Namespace vbAccelerator.Components.HotKey
''' <summary>
''' A hot key, as carried by HotKeyPressedEventArgs. None is registered in this program.
''' </summary>
Public Class HotKey

End Class
End Namespace
