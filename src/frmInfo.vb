''' <summary>
''' Shows the given info text in TxtInfo, titled with mycode.version.
''' </summary>
Public Class frmInfo

    Public Sub New(ByVal info As String)
        InitializeComponent()
        Me.Text = "MouseFlash " & mycode.version
        TxtInfo.Text = info
        colorlabel(TxtInfo)
    End Sub
End Class
