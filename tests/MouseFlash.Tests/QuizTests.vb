Imports System.IO

''' <summary>
''' Handler and field names are passed here as strings ("TmrCursorMove_Tick", "butt", "answer" and
''' so on), so renaming one in the quiz or main form breaks these tests at run time, not at compile
''' time.
''' </summary>
Public Class QuizTests
    Inherits FormTest

    Private Function StartOnWords() As MouseFlash
        ' Six entries in the "kanji (reading) :: meaning" form, which the start tests show being
        ' split into DataK, DataH and DataE.
        Return StartOn(WriteList("猫 (ねこ) :: cat", "犬 (いぬ) :: dog", "山 (やま) :: mountain", "水 (みず) :: water", "本 (ほん) :: book", "空 (そら) :: sky"))
    End Function

    ''' <summary>A button of the question on show whose text is (or is not) the answer.</summary>
    Private Function AnswerButton(ByVal q As FrmQuizTime, Optional ByVal right As Boolean = True) As Control
        ' The loop runs from 1 to questionbuttons, so butt is read as 1-based and element 0 is
        ' never looked at.
        Dim butt() As Control = Field(q, "butt")
        For x As Integer = 1 To Field(q, "questionbuttons")
            ' The comparison with right makes one loop serve both searches: with right = True the
            ' first button showing the answer is returned, and with False the first one that
            ' doesn't.
            If (butt(x).Text = Field(q, "answer")) = right Then Return butt(x)
        Next
        ' Nothing comes back when no button qualifies, for example asking for a wrong button when
        ' every button shows the answer.
        Return Nothing
    End Function

    <Fact>
    Public Sub QuizOpensFromTestMeTrayAndTestTimer()
        Dim f As MouseFlash = StartOnWords()
        Dim opened As Integer = 0
        ' Every window shown during the test passes through here, but only quiz windows are
        ' counted, and each is closed before control returns to the test.
        WhenShown(Sub(q)
                      If TypeOf q Is FrmQuizTime Then opened += 1
                      q.Close()
                  End Sub)
        Menu(f, "Test Me")
        Fire(f, "NotifyIcon1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        ' One quiz from the Test Me menu item and one from the tray icon double-click.
        Assert.Equal(2, opened)
        ' The test timer only flags the quiz; the next move of the pointer opens it.
        Cursor.Position = New Point(300, 300)
        Fire(f, "TmrCursorMove_Tick")
        Fire(f, "TestTimer_Tick")
        Fire(f, "TmrCursorMove_Tick")
        Assert.Equal(2, opened)
        Cursor.Position = New Point(400, 350)
        ' The pointer has moved from (300, 300) to (400, 350) since the last tick, so the raised
        ' flag now opens the third quiz.
        Fire(f, "TmrCursorMove_Tick")
        Assert.Equal(3, opened)
    End Sub

    <Fact>
    Public Sub RightAnswersScoreByTimeLeftAndEndAfterTestLength()
        Dim f As MouseFlash = StartOnWords()
        ' "4Q" sets the test length to four questions: the quiz is still visible before the fourth
        ' answer and closed after it.
        Menu(f, "4Q")
        Dim openafter3 As Boolean
        Dim quiz As FrmQuizTime = Nothing
        WhenShown(Sub(q)
                      quiz = q
                      ' All four answers are right. The first, given with 12 seconds left, costs
                      ' 3, and the other three, at 20 seconds, earn 1 each.
                      For n As Integer = 1 To 4
                          If n = 4 Then openafter3 = q.Visible
                          ' 15 seconds or more left earns a point, less costs 3.
                          quiz.LblTime.Text = If(n = 1, "12", "20")
                          Click(AnswerButton(quiz))
                      Next
                  End Sub)
        Menu(f, "Test Me")
        Assert.True(openafter3)
        Assert.False(quiz.Visible)
        ' The last answer ends the quiz: no further question counts down on the closed window.
        Assert.False(quiz.TmrCountDown.Enabled)
        Assert.Equal(72, Score)
        Assert.Equal(4, questions)
        ' The replay file is read as UTF-16 and holds one line per answered question.
        Dim replay() As String = File.ReadAllLines("words.txt.replay", Text.Encoding.Unicode)
        Assert.Equal(4, replay.Length)
        Assert.Equal("-3", NCoreGetItem(replay(0), "\", 1))
        Assert.Equal("1", NCoreGetItem(replay(3), "\", 1))
        Dim total As Integer = 0
        For i As Integer = 0 To MaxData
            total += Val(DataScore(i))
        Next
        ' The per-word changes cancel out, -3 + 1 + 1 + 1 = 0, and every word starts at 0 in the
        ' freshly written list.
        Assert.Equal(0, total)
    End Sub

    <Fact>
    Public Sub WrongClickCostsTenSecondsAndTimeoutRevealsTheAnswer()
        Dim f As MouseFlash = StartOnWords()
        Dim left As String = "", wrongcolor, rightcolor As Color
        WhenShown(Sub(q)
                      Dim quiz As FrmQuizTime = q
                      ' The wrong click takes ten seconds off, so 20 becomes the "10" checked
                      ' below.
                      quiz.LblTime.Text = "20"
                      Dim wrong As Control = AnswerButton(quiz, False)
                      Click(wrong)
                      left = quiz.LblTime.Text
                      wrongcolor = wrong.BackColor
                      ' With the time at 0, ten countdown ticks let the timeout run its course,
                      ' and the right button is then expected to be light green.
                      quiz.LblTime.Text = "0"
                      For n As Integer = 1 To 10
                          Fire(quiz, "TmrCountDown_Tick")
                      Next
                      rightcolor = AnswerButton(quiz).BackColor
                      quiz.Close()
                  End Sub)
        Menu(f, "Test Me")
        Assert.Equal("10", left)
        Assert.Equal(Color.Red, wrongcolor)
        Assert.Equal(Color.LightGreen, rightcolor)
        ' Neither the wrong click nor the timeout counts as an answered question: the counter
        ' stays 0 and no replay line is written.
        Assert.Equal(0, questions)
        Assert.False(File.Exists("words.txt.replay"))
    End Sub

    <Fact>
    Public Sub TestTimerOffStopsTestMeAnd60MinsTurnsItOn()
        Dim f As MouseFlash = StartOnWords()
        Dim opened As Boolean = False
        WhenShown(Sub(q)
                      opened = True
                      q.Close()
                  End Sub)
        Menu(f, "Off")
        Menu(f, "Test Me")
        ' With the test timer off, even an explicit Test Me opens no quiz.
        Assert.False(opened)
        Menu(f, "60Mins")
        Assert.True(f.TestTimer.Enabled)
        ' 3,600,000 ms is 60 × 60 × 1000, one hour.
        Assert.Equal(3600000, f.TestTimer.Interval)
    End Sub

    <Fact>
    Public Sub DrillAsksTheLastWeakWordTwiceOrNothing()
        Dim f As MouseFlash = StartOnWords()
        ' At scores -20, -19 and -18 (indexes 1, 3 and 4), the drill forces index 3 and asks it
        ' twice: index 4 at -18 is passed over, and of -20 and -19 the later index wins.
        DataScore(1) = "-20" : DataScore(3) = "-19" : DataScore(4) = "-18"
        Dim forced As Integer = 0, count As Integer = 0, asked As Integer = 0
        WhenShown(Sub(q)
                      forced = Field(q, "myforcedanswer") : count = Field(q, "myquestions") : asked = Field(q, "answernum")
                      q.Close()
                  End Sub)
        Fire(f, "DrillTimer_Tick")
        Assert.Equal({3, 2, 3}, {forced, count, asked})
        ' The list's first word is index 0 and is drilled like any other.
        forced = -1 : asked = -1
        DataScore(1) = "0" : DataScore(3) = "0" : DataScore(0) = "-20"
        Fire(f, "DrillTimer_Tick")
        Assert.Equal({0, 0}, {forced, asked})
        forced = -1
        DataScore(0) = "0"
        ' With no weak word left, no quiz is shown and forced keeps its -1.
        Fire(f, "DrillTimer_Tick")
        Assert.Equal(-1, forced)
    End Sub

    <Fact>
    Public Sub AQuestionOnTheFirstWordScoresThatWord()
        Dim words As New List(Of String)
        For n As Integer = 0 To 29
            words.Add("語" & n & " (ご" & n & ") :: word " & n)
        Next
        Dim f As MouseFlash = StartOn(WriteList(words.ToArray))
        ' HeavyDrillRange -5 to -3 leaves only word 0 to ask. Three quizzes, so that a random
        ' word scored in its place can't pass by chance.
        minprob = -5 : maxprob = -3
        WhenShown(Sub(q)
                      Dim quiz As FrmQuizTime = q
                      quiz.LblTime.Text = "20"
                      Click(AnswerButton(quiz))
                      quiz.Close()
                  End Sub)
        For n As Integer = 1 To 3
            ' Each round starts from -4, so a right answer with 20 seconds left must bring word 0
            ' to -3 every time.
            DataScore(0) = "-4"
            Menu(f, "Test Me")
            Assert.Equal("-3", DataScore(0))
        Next
        ' Word 0, a change of 1 and the new score of -3, written once per quiz.
        Assert.Equal({"語0\1\-3", "語0\1\-3", "語0\1\-3"}, File.ReadAllLines("words.txt.replay", Text.Encoding.Unicode))
    End Sub

    <Fact>
    Public Sub ScoresAreSavedOnCloseAndEveryTenthQuiz()
        Dim f As MouseFlash = StartOnWords()
        DataScore(0) = "4" : DataScore(5) = "-3" : DataEg(0) = "eg: 猫"
        ' Close writes the scores file. The restart after ResetState reads back the scores and the
        ' example set on word 0.
        Menu(f, "Close")
        ResetState()
        f = StartOnWords()
        Assert.Equal({"4", "-3", "eg: 猫"}, {DataScore(0), DataScore(5), DataEg(0)})
        File.Delete("words.txt.scores")
        WhenShown(Sub(q) q.Close())
        ' After the scores file is deleted, ten Test Me quizzes leave it unwritten and the
        ' eleventh writes it.
        For n As Integer = 1 To 10
            Menu(f, "Test Me")
        Next
        Assert.False(File.Exists("words.txt.scores"))
        Menu(f, "Test Me")
        Assert.True(File.Exists("words.txt.scores"))
    End Sub
End Class
