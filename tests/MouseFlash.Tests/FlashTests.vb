Imports System.IO

''' <summary>
''' Each test works the main form as a user or its timers would, through tray menu clicks and direct
''' handler calls.
''' </summary>
Public Class FlashTests
    Inherits FormTest

    <Fact>
    Public Sub NewWordThenItsRevealInTheChosenLanguage()
        Dim f As MouseFlash = StartOn(WriteList("猫 (ねこ) :: a cat, the small furry animal"))
        DataEg(0) = "eg: 猫が好き"
        Fire(f, "TmrNewWord_Tick")
        ' The word-alone size is kept to compare with the reveal and the English word.
        Dim wordheight As Integer = f.Height, kanjiwidth As Integer = f.Width
        Assert.True(f.TimerFlash.Enabled)
        ' The word stays alone through the countdown, then the reading, meaning and example join it.
        For n As Integer = 1 To 30
            Fire(f, "TimerFlash_Tick")
        Next
        Assert.Equal(wordheight, f.Height)
        ' The thirty-first tick stops the flash and at least doubles the height.
        Fire(f, "TimerFlash_Tick")
        Assert.False(f.TimerFlash.Enabled)
        Assert.True(f.Height > wordheight * 2)
        Menu(f, "3-English")
        ' Under 3-English the shown word is the long meaning, over three times the kanji's width.
        Fire(f, "TmrNewWord_Tick")
        Assert.True(f.Width > kanjiwidth * 3)
        ' At 16x the word is taller than the 240-pixel canvas; it and its reveal are still drawn.
        Menu(f, "16x")
        Fire(f, "TmrNewWord_Tick")
        For n As Integer = 0 To 30
            Fire(f, "TimerFlash_Tick")
        Next
        Assert.False(f.TimerFlash.Enabled)
    End Sub

    <Fact>
    Public Sub EachLocationPlacesTheWindowByThePointer()
        Dim f As MouseFlash = StartOn(WriteList("猫 (ねこ) :: cat"))
        Cursor.Position = New Point(400, 300)
        ' p is read back rather than assumed, as the system keeps the pointer on screen.
        Dim p As Point = Cursor.Position
        ' Each placement leaves 10 pixels between pointer and window; for example Above puts the
        ' top at p.Y - (height + 10).
        Dim want As New Dictionary(Of String, Point) From {
            {"Below", New Point(p.X + 10, p.Y + 10)}, {"Above", New Point(p.X + 10, p.Y - (f.Height + 10))},
            {"Left-below", New Point(p.X - (f.Width + 10), p.Y + 10)}, {"Left-Above", New Point(p.X - (f.Width + 10), p.Y - (f.Height + 10))}}
        For Each place As String In want.Keys
            Menu(f, place)
            Fire(f, "TmrCursorMove_Tick")
            Assert.Equal(want(place), f.Location)
        Next
        ' Chase keeps within 200 pixels and creeps one pixel a tick.
        Menu(f, "Chase")
        f.Location = New Point(p.X + 500, p.Y)
        ' From 500 pixels right, one tick brings the window to 200 off, then one pixel in: p.X +
        ' 199.
        Fire(f, "TmrCursorMove_Tick")
        Assert.Equal(New Point(p.X + 199, p.Y), f.Location)
        ' Random moves only with a new word.
        Menu(f, "Random")
        f.Location = New Point(1, 1)
        Fire(f, "TmrCursorMove_Tick")
        Assert.Equal(New Point(1, 1), f.Location)
        Fire(f, "TmrNewWord_Tick")
        Assert.NotEqual(New Point(1, 1), f.Location)
        Assert.True(Screen.PrimaryScreen.WorkingArea.Contains(f.Location))
    End Sub

    <Fact>
    Public Sub SettingsAreKeptAndReadBackOnTheNextStart()
        Dim list As String = WriteList("猫 (ねこ) :: cat")
        Dim f As MouseFlash = StartOn(list)
        For Each item As String In {"25%", "10sec", "2-Kana", "Above", "2x", "R3", "6Q", "Flashing", "5Mins"}
            Menu(f, item)
        Next
        Dim drill As New Queue(Of String)({"-10", "5"})
        ' The drill range asks twice; the queue answers -10 then 5, which become minprob and
        ' maxprob.
        WhenShown(Sub(d) Answer(d, drill.Dequeue(), "OK"))
        Menu(f, "HeavyDrillRange")
        Assert.Equal({-10, 5, 3}, {minprob, maxprob, retestbias})
        Menu(f, "Close")
        Assert.Contains("Language=2", File.ReadAllLines("MouseFlash.ini"))
        ' With the shared settings cleared, the next start can only pass by reading them back from
        ' MouseFlash.ini.
        ResetState()
        f = StartOn(list)
        Assert.Equal(0.25!, Field(f, "mytransp"))
        ' Times are kept in milliseconds, so 10sec reads 10000 and 5Mins 300000; Above is position
        ' 2.
        Assert.Equal({10000, 2, 2, 1, 6, 300000}, {f.TmrNewWord.Interval, mylanguage, Field(f, "position"), flashing, quizlength, f.TestTimer.Interval})
        Assert.Equal(2.0!, fontscale)
        ' Off is kept as -1 and leaves the timer off.
        Menu(f, "Off")
        Menu(f, "Close")
        f = StartOn(list)
        Assert.False(f.TestTimer.Enabled)
    End Sub
End Class
