Imports System.IO

Public Class WordListTests
    Inherits FormTest

    <Fact>
    Public Sub ImportAddsNewWordsAndMarksDownKnownOnes()
        Dim list As String = WriteList("猫 (ねこ) :: cat", "犬 (いぬ) :: dog")
        Dim f As MouseFlash = StartOn(list)
        ' more.txt is UTF-16 and repeats 猫, adds 山, and gives 水 its meaning on a following
        ' "Meaning:" line.
        File.WriteAllLines("more.txt", {"猫 (ねこ) :: cat", "山 (やま) :: mountain", "水 (みず)", "Meaning: water"}, Text.Encoding.Unicode)
        ' The file dialog is taken to the folder first, as it may open on one that is gone.
        WhenShown(Sub(d)
                      Answer(d, CurDir(), "Open")
                      Answer(d, "more.txt", "Open")
                  End Sub)
        Menu(f, "Import")
        ' Two new words bring the list to four entries, indexes 0 to 3.
        Assert.Equal(3, MaxData)
        ' 猫, already in the list, is marked down to -5 instead of being added again.
        Assert.Equal("-5", DataScore(0))
        ResetState()
        ' The restart reads only the list file, so the imported words must have been appended to
        ' it.
        StartOn(list)
        Assert.Equal({"山", "やま", "mountain", "水", "みず", "water"}, {DataK(2), DataH(2), DataE(2), DataK(3), DataH(3), DataE(3)})
    End Sub

    <Fact>
    Public Sub AddNewWordFromTheMenu()
        Dim list As String = WriteList("猫 (ねこ) :: cat")
        Dim f As MouseFlash = StartOn(list)
        Menu(f, "Add New Word")
        Dim w As frmNewWord = OpenForm(Of frmNewWord)()
        For Each word As String() In {New String() {"空", "そら", "sky"}, New String() {"海", "うみ", "sea"}}
            w.TxtKanji.Text = word(0) : w.TxtKana.Text = word(1) : w.TxtEnglish.Text = word(2)
            w.BtnAdd.PerformClick()
            ' Each successful add clears all three boxes, ready for the next word.
            Assert.Equal({"", "", ""}, {w.TxtKanji.Text, w.TxtKana.Text, w.TxtEnglish.Text})
        Next
        Assert.Equal({"空", "そら", "sky", "海"}, {DataK(1), DataH(1), DataE(1), DataK(2)})
        ' Without a kanji nothing is added, and the user is told.
        Dim told As Boolean = False
        WhenShown(Sub(d)
                      told = True
                      d.Close()
                  End Sub)
        w.TxtKana.Text = "かわ" : w.TxtEnglish.Text = "river"
        w.BtnAdd.PerformClick()
        Assert.True(told)
        ' With no kanji, MaxData stays at 2 and the form stays open.
        Assert.Equal(2, MaxData)
        Assert.False(w.IsDisposed)
        ResetState()
        ' A restart on the same file shows both words were written to the list, in the order
        ' added.
        StartOn(list)
        Assert.Equal({"空", "そら", "sky", "海", "うみ", "sea"}, {DataK(1), DataH(1), DataE(1), DataK(2), DataH(2), DataE(2)})
    End Sub

    <Fact>
    Public Sub AboutShowsTheScoreSummary()
        Dim f As MouseFlash = StartOn(WriteList("猫 (ねこ) :: cat", "犬 (いぬ) :: dog", "山 (やま) :: mountain"))
        ' The average is (-20 + 0 + 0) / 3 = -6.666…, and the summary starts with -6.66.
        DataScore(0) = "-20" : DataScore(1) = "0" : DataScore(2) = "0"
        Menu(f, "About")
        Dim info As frmInfo = OpenForm(Of frmInfo)()
        Assert.Contains(mycode.version, info.Text)
        Dim lines() As String = Split(info.TxtInfo.Text, vbCrLf)
        Assert.StartsWith("Wordlist size 3 - Average Score -6.66", lines(0))
        ' One line per score from the lowest to the highest, bars by share of the list.
        Assert.Equal("-20:" & New String("|"c, 201) & "     1", lines(1))
        Assert.Equal("-19:", lines(2))
        Assert.Equal(" 0  :" & New String("|"c, 401) & "     2", lines(21))
        Assert.Equal("", lines(22))
    End Sub

    <Fact>
    Public Sub TickerScrollsCardsUpAndReplacesThem()
        Dim f As MouseFlash = StartOn(WriteList("猫 (ねこ) :: cat"))
        DataEg(0) = "eg: 猫が好き"
        Menu(f, "Ticker")
        Dim t As FrmTicker = OpenForm(Of FrmTicker)()
        Fire(t, "Timer1_Tick")
        Dim first As Label = t.Controls(0)
        ' The first tick creates a card with the kanji, reading, meaning and example on separate
        ' lines.
        Assert.Equal("猫" & vbCrLf & "ねこ" & vbCrLf & "cat" & vbCrLf & "eg: 猫が好き", first.Text)
        Dim top As Integer = first.Top
        Fire(t, "Timer1_Tick")
        ' Each tick moves the card up 2 pixels.
        Assert.Equal(top - 2, first.Top)
        For n As Integer = 1 To 400
            Fire(t, "Timer1_Tick")
        Next
        ' After 400 more ticks (800 pixels), the first card has been disposed of and other cards
        ' have been added.
        Assert.True(first.IsDisposed)
        Assert.True(t.Controls.Count > 1)
    End Sub
End Class
