' Scrolls randomly chosen data entries up the form as stacked labels, driven by Timer1. Each tick
' moves every live label up and frees those that are off the top. Once the lowest label has risen
' one label height, the tick adds a new label from donew at the bottom. FrmTicker_Load must set
' myfontheight first.
Imports System.Drawing
Public Class FrmTicker
    Dim lbl(100) As Label
    Dim myfontheight As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Dim topit As Integer = 0
        Me.SuspendLayout()
        'move all the labels up
        For i = 0 To 50
            If lbl(i) Is Nothing = False Then
                lbl(i).Top = lbl(i).Top - 2
                If lbl(i).Top > topit Then
                    topit = lbl(i).Top
                End If
                ' A label is five font heights tall, so at this point it is fully above the form
                ' and its slot can be reused.
                If lbl(i).Top < (-myfontheight) * 5 Then
                    Controls.Remove(lbl(i))
                    lbl(i).Dispose()
                    lbl(i) = Nothing
                End If
            End If
        Next
        Dim newb As Integer = -1
        ' topit is the lowest label's top. It stays 0 when no labels exist, so a first label
        ' starts at once. Labels are packed without gaps.
        If topit < Me.Height - myfontheight * 5 Then
            For i = 0 To 50
                If lbl(i) Is Nothing Then
                    newb = i
                    ' Pushing i past 50 ends the search at the first free slot.
                    i = 999
                End If
            Next
        End If
        If newb > -1 Then
            lbl(newb) = donew()
            Me.Controls.Add(lbl(newb))
        Else
        End If
        Me.ResumeLayout()
        Timer1.Enabled = True
    End Sub

    Public Function donew() As Label
        Dim b As New Label
        b.Font = New Font("Microsoft Sans Serif", 8.25 * mycode.fontscale)
        colorlabel(b)
        b.Location = New System.Drawing.Point(0, Me.Height)
        Dim wordindex As Integer = Int(Rnd() * (mycode.MaxData + 1))

        Dim mynum As Integer = 0
        Dim myinside As Integer = 0
        ' Redraws favour low DataScore entries. The first two draws need a score below -20, and
        ' the limit rises by one every two redraws. It stops after MaxData/20 rises, so MaxData
        ' 400 allows 40 redraws.
        Do While mynum < mycode.MaxData / 20 And mycode.DataScore(wordindex) >= -(20 - mynum)
            myinside = myinside + 1
            If myinside = 2 Then
                myinside = 0
                mynum = mynum + 1
            End If
            wordindex = Int(Rnd() * (mycode.MaxData + 1))

        Loop
        b.Text = mycode.DataK(wordindex) & vbCrLf & mycode.DataH(wordindex) & vbCrLf & mycode.DataE(wordindex) & vbCrLf & NCoreGetItem(mycode.DataEg(wordindex), vbTab, 0)
        b.Height = b.Font.Height * 5
        b.Width = Me.Width
        Return b
    End Function

    Private Sub FrmTicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For i = 0 To 100
            lbl(i) = Nothing
            myfontheight = New Font("Microsoft Sans Serif", 8.25 * mycode.fontscale).Height
        Next
    End Sub
End Class
