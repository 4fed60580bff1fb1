Public Class frmNewWord
    ''' <summary>
    ''' True when opened from the dictionary for one chosen word: the form closes after Add.
    ''' From the menu it stays open with empty boxes for the next word.
    ''' </summary>
    Dim closeafteradd As Boolean

    Public Sub New(ByVal english As String, ByVal kanji As String, ByVal kana As String, ByVal flag As Boolean)
        InitializeComponent()
        TxtEnglish.Text = english
        TxtKanji.Text = kanji
        TxtKana.Text = kana
        closeafteradd = flag
        colorlabel(Label1)
        colorlabel(Label2)
        colorlabel(Label3)
        colorlabel(BtnAdd)
    End Sub

    ''' <summary>
    ''' Adds the word to the running list as loadFile's import does, and appends it to the word
    ''' list file in the form loadFile reads, so it is there again on the next start.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Trim(TxtKanji.Text) = "" Then
            MsgBox("Please enter the Kanji")
            Exit Sub
        End If
        mycode.MaxData = mycode.MaxData + 1
        mycode.DataK(mycode.MaxData) = Trim(TxtKanji.Text)
        mycode.DataH(mycode.MaxData) = Trim(TxtKana.Text)
        mycode.DataE(mycode.MaxData) = leftstr(Trim(TxtEnglish.Text), 60)
        Dim asw As System.IO.StreamWriter
        asw = New System.IO.StreamWriter(mycode.WordFile, True, System.Text.Encoding.Unicode)
        asw.WriteLine(Trim(TxtKanji.Text) & " (" & Trim(TxtKana.Text) & ") :: " & Trim(TxtEnglish.Text))
        asw.Close()
        If closeafteradd Then
            Me.Close()
        Else
            TxtKanji.Text = ""
            TxtKana.Text = ""
            TxtEnglish.Text = ""
            TxtKanji.Focus()
        End If
    End Sub
End Class
