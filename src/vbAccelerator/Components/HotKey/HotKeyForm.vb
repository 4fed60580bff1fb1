Namespace vbAccelerator.Components.HotKey
''' <summary>
''' Base form of the main window. Nothing in the program registers a hot key, so it adds
''' nothing to Form.
''' </summary>
Public Class HotKeyForm
    Inherits Form

End Class
End Namespace
