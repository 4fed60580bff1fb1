' Exception type with no members of its own; its three constructors pass their arguments unchanged
' to the matching Exception constructors.
Namespace vbAccelerator.Components.HotKey
Public Class HotKeyAddException
    Inherits Exception

    Public Sub New()
        MyBase.New()
        ' Nothing needed
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
        ' Nothing needed
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.new(message, innerException)
        ' Nothing needed
    End Sub

End Class
End Namespace
