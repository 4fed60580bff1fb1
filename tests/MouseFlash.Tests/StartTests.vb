Imports System.IO

Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub StartLoadsWordsAndTheirScores()
        ' Score lines are word\score\example\count, in UTF-16, and the tab inside the example
        ' survives.
        File.WriteAllLines("words.txt.scores", {"猫\5\eg: 猫が好き" & vbTab & "I like cats\2", "犬\-30\\0"}, Text.Encoding.Unicode)
        ' Comment lines starting with ' and blank lines add no word. The "Meaning:" line gives 犬
        ' its meaning.
        StartOn(WriteList("' a comment", "猫 (ねこ) :: cat", "", "犬 (いぬ)", "Meaning: dog", "川 (かわ) : river", "1) 本 (ほん) :: book", "山 (やま) :: mountain"))
        ' MaxData is the last index, so five words give 4.
        Assert.Equal(4, MaxData)
        Assert.Equal({"猫", "ねこ", "cat", "犬", "いぬ", "dog"}, {DataK(0), DataH(0), DataE(0), DataK(1), DataH(1), DataE(1)})
        ' One colon also sets off the meaning, and a ")" before the reading's "(" loses no word.
        Assert.Equal({"river", "ほん", "book", "山"}, {DataE(2), DataH(3), DataE(3), DataK(4)})
        Assert.Equal({"5", "eg: 猫が好き", "2"}, {DataScore(0), DataEg(0), CStr(DataEgCount(0))})
        ' Saved scores are floored at -20.
        Assert.Equal("-20", DataScore(1))
    End Sub

    <Fact>
    Public Sub LeftoverBackupScoresWin()
        File.WriteAllLines("words.txt.scores", {"猫\1\\0"}, Text.Encoding.Unicode)
        File.WriteAllLines("words.txt.scores.bak", {"猫\7\\0"}, Text.Encoding.Unicode)
        Dim told As Boolean = False
        WhenShown(Sub(d)
                      told = True
                      d.Close()
                  End Sub)
        StartOn(WriteList("猫 (ねこ) :: cat"))
        Assert.True(told)
        ' The backup's 7 is loaded over the 1 in the scores file, after a dialog has been shown.
        Assert.Equal("7", DataScore(0))
    End Sub
End Class
