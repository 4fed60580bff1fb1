''' <summary>
''' A timed multiple-choice word quiz. Each question picks a word entry and shows one of its three
''' forms (DataK, DataH or DataE) as the clue. Between 8 and 32 buttons hold look-alike decoys and
''' the real answer, in alphabetical order. A timer counts the seconds down and reveals the buttons.
''' A click or a timeout goes to answered, which changes the shared DataScore, appends a replay line
''' and calls newword for the next question. Load must fill butt before the first newword, since
''' every later step indexes it.
''' </summary>
Public Class FrmQuizTime
    ''' <summary>
    ''' Only slots 1 to 32 are filled in Load, and slot 0 is never used.
    ''' </summary>
    Dim butt(32) As Windows.Forms.Control
    Dim answer As String
    ''' <summary>
    ''' cluetype, anstype and hinttype each hold 1 to 3, the typenum that wordbytype maps to a word
    ''' array. ttick counts timer ticks within one countdown second.
    ''' </summary>
    Dim answernum, cluetype, anstype, hinttype, ttick As Integer
    Dim defaultbfont As Drawing.Font
    Dim selectedbutton As Integer = -1
    Dim questionbuttons As Integer = 16
    Dim myquestions, myforcedanswer, highlightedbutton As Integer
    Public Terminate As Boolean = True
    ''' <summary>
    ''' This flips between -1 and 0 on each newword. With mylanguage 1 it makes every other question
    ''' reuse the previous word with its types rotated.
    ''' </summary>
    Dim FirstQuestion As Integer = -1
    Dim Thread1 As System.Threading.Thread
    Public myscore As Integer

    ''' <summary>
    ''' Types 1, 2 and 3 read DataK, DataH and DataE, and any other typenum gives "".
    ''' </summary>
    Private Function wordbytype(ByVal i As Integer, ByVal typenum As Integer) As String
        Select Case typenum
            Case 1
                Return DataK(i)
            Case 2
                Return DataH(i)
            Case 3
                Return DataE(i)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The window size follows the button count. For 16 and 32 buttons the clock restarts at 27, so
    ''' an 8-button question keeps the 25 that newword set, and any +5 example bonus survives only
    ''' there.
    ''' </summary>
    Private Sub sizeme()
        If questionbuttons = 8 Then
            Me.Width = 294
            Me.Height = 235
        End If
        If questionbuttons = 16 Then
            Me.Width = 294
            Me.Height = 351
            LblTime.Text = 27
        End If
        If questionbuttons = 32 Then
            Me.Width = 589
            Me.Height = 351
            LblTime.Text = 27
        End If
        ' Above 20, (20 - score) is negative, so the time grows. With score 25 and 27 seconds the
        ' clock becomes 27 - (-5) = 32.
        If DataScore(answernum) > 20 Then LblTime.Text = CInt(Val(LblTime.Text) - (20 - DataScore(answernum)))
        ' All buttons start hidden. The timer shows them once the clock reaches 24 or less.
        For x As Integer = 1 To 32
            butt(x).Visible = False
        Next
    End Sub

    Private Sub newword()
        Dim a, b As Integer
        highlightedbutton = 0
        selectedbutton = -1
        Me.SuspendLayout()
        ' The whole build repeats while the answer text equals the clue text. On the first call
        ' with mylanguage 1, all types are still 0, so both texts are "". That forces a second
        ' pass, which uses random picks.
        Do
            TmrCountDown.Enabled = False
            LblTime.Visible = True
            LblTime.Text = 25
            colorlabel(LblQuestion)
            colorlabel(LblTime)
            ttick = 0
            ' The new clue is the old answer type, and the new answer type is the old hint type,
            ' for the same word.
            If FirstQuestion = -1 And mylanguage = 1 Then
                b = answernum
                FirstQuestion = 0
                Dim w As Integer = anstype
                anstype = hinttype
                cluetype = w
            Else
                FirstQuestion = -1
                ' Two remap sets decide which types appear. With mylanguage 2 type 1 is never
                ' used, and with mylanguage 3 type 2 is never used, so both clue and answer come
                ' from the other two types.
                cluetype = int(Rnd() * 3 + 1)
                Dim iswtoe As Integer = int(Rnd() * 2) + 1
                If iswtoe = 1 Then 'type to english
                    If mylanguage = 2 And cluetype = 1 Then
                        cluetype = 2
                    End If
                    If mylanguage = 3 And cluetype = 2 Then
                        cluetype = 1
                    End If

                Else 'english to english
                    If mylanguage = 2 And cluetype = 1 Then
                        cluetype = 3
                    End If
                    If mylanguage = 3 And cluetype = 2 Then
                        cluetype = 3
                    End If
                End If
                anstype = cluetype
                ' The answer type is redrawn with the same remaps until it differs from the clue
                ' type.
                Do
                    anstype = int(Rnd() * 3 + 1)
                    If iswtoe = 1 Then 'type to english
                        If mylanguage = 2 And anstype = 1 Then
                            anstype = 2
                        End If
                        If mylanguage = 3 And anstype = 2 Then
                            anstype = 1
                        End If

                    Else 'english to english
                        If mylanguage = 2 And anstype = 1 Then
                            anstype = 3
                        End If
                        If mylanguage = 3 And anstype = 2 Then
                            anstype = 3
                        End If
                    End If
                Loop Until anstype <> cluetype
                ' The hint is the lowest type used by neither the answer nor the clue. For
                ' example, clue 3 and answer 1 give hint 2.
                hinttype = 1
                Do While hinttype = anstype Or hinttype = cluetype
                    hinttype += 1
                Loop

                ' A negative myforcedanswer means a random draw, and any other value fixes the
                ' word.
                If myforcedanswer < 0 Then
                    b = Int(Rnd() * (MaxData + 1))
                    Dim tries As Integer = 0
                    Dim k As Integer = 0
                    Dim attempts As Integer = 0
                    Dim Thisquestion As Boolean = False
                    Do Until Thisquestion = True
                        k += 1
                        attempts += 1
                        ' Every retestbias draws, tries goes up by one, and that widens the retest
                        ' filter below.
                        If k >= retestbias Then
                            k = 0
                            tries += 1
                        End If
                        b = Int(Rnd() * (MaxData + 1))
                        ' A word is accepted only when its score lies within minprob to maxprob.
                        If minprob > -30 Then
                            If DataScore(b) > maxprob Or DataScore(b) < minprob Then
                                Thisquestion = False
                            Else
                                Thisquestion = True
                            End If
                        Else
                            ' Scores never go below -20, so at tries 0 every draw is rejected. At
                            ' tries t, only scores of -21+t or less pass. For example, tries 5
                            ' accepts -20 to -16. Once tries reaches MaxData/20, or retestbias is
                            ' not positive, any word is accepted.
                            If tries < MaxData / 20 And DataScore(b) >= -(20 - tries) And retestbias > 0 Then
                                Thisquestion = False
                            Else
                                Thisquestion = True
                            End If
                        End If
                        ' After 500 draws the current word is taken whatever its score.
                        If attempts = 500 Then Thisquestion = True
                    Loop
                Else
                    b = myforcedanswer
                End If
                answernum = b
            End If

            ' Scores up to 5 give 8 buttons, 6 to 10 give 16, and above 10 give 32.
            questionbuttons = 8
            If DataScore(b) > 5 Then questionbuttons = 16
            If DataScore(b) > 10 Then questionbuttons = 32

            'Get answer 
            answer = wordbytype(b, anstype)

            'make some words look like answer
            For x = 1 To questionbuttons
                ' Decoys are drawn on their own, so two buttons can show the same text.
                colorlabel(butt(x))
                butt(x).BackColor = Color.Black
                butt(x).Text = findbadanswer(answer)
            Next
            colorlabel(lblScore)

            'Mix some words up
            If Int(Rnd() * 2) = 1 And anstype < 3 And Len(answer) > 1 Then
                If Int(Rnd() * 2) = 1 Then
                    For q As Integer = 1 To questionbuttons
                        Dim cp As Integer = Len(answer) / 2
                        butt(q).Text = leftstr(butt(q).Text, cp) + rightstr(answer, Len(answer) - cp)
                    Next
                Else
                    For q As Integer = 1 To questionbuttons
                        Dim cp As Integer = Len(answer) / 2
                        butt(q).Text = leftstr(answer, cp) + rightstr(butt(q).Text, Len(answer) - cp)
                    Next
                End If
            Else
                ' Otherwise there is a 1 in 3 chance that each button is built from the answer,
                ' taking only the character at a random position cp from its decoy through Mid.
                If Int(Rnd() * 3) = 1 And anstype < 3 And Len(answer) > 1 Then
                    Dim cp As Integer = int(Rnd() * Len(answer) + 1)
                    For q As Integer = 1 To questionbuttons
                        butt(q).Text = leftstr(answer, cp - 1) + Mid(butt(q).Text, cp, 1) + rightstr(answer, Len(answer) - cp)
                    Next
                End If
            End If

            'Set the LblQuestion
            LblQuestion.Text = wordbytype(b, cluetype)
            ' extrainfo is the item NCoreGetItem returns from DataEg(b) with a tab separator and
            ' index 0, passed through leftstr with 38.
            Dim extrainfo As String = leftstr(NCoreGetItem(DataEg(b), vbTab, 0), 38)
            ' When the clue occurs in the example, there is a 1 in 3 chance the whole example is
            ' shown with the clue wrapped in << >>. Under late binding "25" + 5 adds numerically,
            ' giving 30.
            If InStr(extrainfo, LblQuestion.Text) > 0 And Int(Rnd() * 3) = 1 Then
                Dim t As String = LblQuestion.Text
                LblQuestion.Text = Replace(extrainfo, LblQuestion.Text, "<<" + t + ">>")
                LblTime.Text = CInt(LblTime.Text + 5)
                LblQuestion.ForeColor = Color.White
                LblQuestion.BringToFront()
            End If
            ' Clue text of up to 10 characters gets 16 pt, up to 20 gets 12 pt, and longer text
            ' gets 10 pt.
            If Len(LblQuestion.Text) <= 10 Then LblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 16) _
                                            Else If Len(LblQuestion.Text) <= 20 Then LblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12) _
                                            Else LblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)


            'set 1 button to the answer
            a = Int(Rnd() * questionbuttons) + 1
            ' The answer overwrites one random decoy, so its slot is lost after the sort. answered
            ' matches by text, not by position.
            butt(a).Text = answer
            lblScore.Text = "Score:" + DataScore(b)

            'Sort all of our buttons in alphabetical order
            For y As Integer = 1 To questionbuttons
                For x As Integer = y To questionbuttons
                    If butt(y).Text > butt(x).Text Then
                        Dim w As String = butt(y).Text
                        butt(y).Text = butt(x).Text
                        butt(x).Text = w
                    End If
                Next
            Next

            'Make font smaller
            For x As Integer = 1 To questionbuttons
                ' The large font is used only for type 1 answers of 8 characters or fewer.
                If Len(butt(x).Text) <= 8 And anstype = 1 Then
                    butt(x).Font = New System.Drawing.Font("Microsoft Sans Serif", 12)
                Else
                    butt(x).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
                End If
            Next

            TmrCountDown.Enabled = True
        Loop While answer = wordbytype(answernum, cluetype)

        sizeme()
        Me.ResumeLayout()
        ' findeg starts on its own thread only while threadans is -1 and nothreads is 0, and it
        ' receives the word through threadans.
        If threadans = -1 And nothreads = 0 Then
            threadans = answernum
            Thread1 = New Threading.Thread(AddressOf findeg)
            Thread1.Start()
        End If
        Me.Text = "GameFlash! Score:" + myscore.ToString + "... " + myquestions.ToString + " to go... WordScore:" + DataScore(answernum)
    End Sub

    ''' <summary>
    ''' Random entries are drawn until one has the same length as the answer in the answer type.
    ''' Type 3 accepts any length. The answer's own entry always qualifies, so the loop ends.
    ''' makesimilar then copies letters the word's forms share.
    ''' </summary>
    Private Function findbadanswer(ByVal lin As String)
        Dim a As Integer
        Do
            a = Int(Rnd() * (MaxData + 1))
            findbadanswer = wordbytype(a, anstype)
        Loop Until Len(findbadanswer) = Len(wordbytype(answernum, anstype)) Or anstype = 3
        findbadanswer = makesimilar(wordbytype(answernum, 1), wordbytype(answernum, 2), findbadanswer, anstype, cluetype)
    End Function

    ''' <summary>
    ''' A correct text with time left adds the remaining seconds to both myscore and Score. An
    ''' answer given at 15 or more seconds gains 1 point. An answer given at 1 to 14 seconds loses 3
    ''' and is logged with "??".
    ''' </summary>
    Private Sub answered(ByVal lin As String, Optional ByRef butt2 As System.Windows.Forms.Control = Nothing)
        If lin = answer Then
            myquestions -= 1
            myscore += Val(LblTime.Text)
            questions += 1
            Dim WordRating As Integer = 0
            If Val(LblTime.Text) > 0 Then
                Score += Val(LblTime.Text)
                If Val(LblTime.Text) < 15 Then
                    answers += "?? " + DataK(answernum) + " (" + DataH(answernum) + ") : " + DataE(answernum) + vbCrLf
                    DataScore(answernum) = DataScore(answernum) - 3
                    WordRating -= 3
                Else
                    DataScore(answernum) += 1
                    WordRating += 1
                End If
            Else
                ' This branch runs when the correct button is clicked after a timeout or after the
                ' clock was zeroed by a wrong pick. It costs 7 and is logged with "**".
                DataScore(answernum) = DataScore(answernum) - 7
                WordRating -= 7
                answers += "** " + DataK(answernum) + " (" + DataH(answernum) + ") : " + DataE(answernum) + vbCrLf
            End If
            ' The clamp holds the -20 floor that the retest filter in newword counts on.
            If DataScore(answernum) < -20 Then DataScore(answernum) = -20
            ' Each answered word appends a line to the replay file in UTF-16, as word, rating and
            ' new score separated by backslashes. For example, a correct pick at 18 seconds on
            ' score 4 writes rating 1 and score 5.
            Dim fil As New System.IO.StreamWriter(WordFile + ".replay", True, System.Text.Encoding.Unicode)
            fil.WriteLine(DataK(answernum) + "\" + WordRating.ToString + "\" + DataScore(answernum))
            fil.Close()

            If myquestions = 0 Then
                ' Terminate is set to False only here. Closing the window any other way leaves it
                ' True. The countdown stops and no further question is built.
                Terminate = False
                TmrCountDown.Enabled = False
                Me.Close()
                Exit Sub
            End If
            newword()
        Else
            ' A wrong pick with more than 10 seconds left costs 10 seconds, for example 14 down to
            ' 4, and marks only that button. Otherwise, as on a timeout where butt2 is Nothing,
            ' the clock drops to 0 and every button is colored, with the answer in green.
            If Val(LblTime.Text) > 10 And Not butt2 Is Nothing Then
                LblTime.Text = Val(LblTime.Text) - 10
                butt2.ForeColor = Color.Black
                butt2.BackColor = Color.Red
            Else
                LblTime.Text = "0"
                For x As Integer = 1 To questionbuttons
                    butt(x).ForeColor = Color.Black
                    If butt(x).Text = answer Then
                        butt(x).BackColor = Color.LightGreen
                    Else
                        butt(x).BackColor = Color.Red
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The position is kept in qformx and qformy when the window closes.
    ''' </summary>
    Private Sub FrmQuizTime_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        qformx = Me.Location.X
        qformy = Me.Location.Y

    End Sub

    ''' <summary>
    ''' A borderless window is centered on the cursor and kept on top. The location is applied only
    ''' when qformx is not negative.
    ''' </summary>
    Private Sub FrmQuizTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            qformx = Cursor.Position.X - (Me.Width / 2)
            qformy = Cursor.Position.Y - (Me.Height / 2)
            Me.TopMost = True
            If qformx > -1 Then Me.Location = New System.Drawing.Point(qformx, qformy)
        End If
        Randomize()
        butt(1) = Button1
        butt(2) = Button2
        butt(3) = Button3
        butt(4) = Button4
        butt(5) = Button5
        butt(6) = Button6
        butt(7) = Button7
        butt(8) = Button8
        butt(9) = Button9
        butt(10) = Button10
        butt(11) = Button11
        butt(12) = Button12
        butt(13) = Button13
        butt(14) = Button14
        butt(15) = Button15
        butt(16) = Button16
        butt(17) = Button17
        butt(18) = Button18
        butt(19) = Button19
        butt(20) = Button20
        butt(21) = Button21
        butt(22) = Button22
        butt(23) = Button23
        butt(24) = Button24
        butt(25) = Button25
        butt(26) = Button26
        butt(27) = Button27
        butt(28) = Button28
        butt(29) = Button29
        butt(30) = Button30
        butt(31) = Button31
        butt(32) = Button32
        ' Buttons 1 to 8 use the Handles clauses below, so only 9 to 32 are wired here.
        For a As Integer = 9 To 32
            AddHandler butt(a).Click, AddressOf ButtonClick
        Next
        newword()
    End Sub

    ''' <summary>
    ''' If word1 and word2 match, or either type is 3, the decoy is returned unchanged. Otherwise,
    ''' positions where word1 and word2 agree take word1's letter, and all other positions keep
    ''' word3's. For example, word1 "abc", word2 "abd" and word3 "xyz" give "abz".
    ''' </summary>
    Public Function makesimilar(ByVal word1 As String, ByVal word2 As String, ByVal word3 As String, ByVal mytype As Integer, ByVal mytype2 As Integer) As String
        If word1 = word2 Or mytype = 3 Or mytype2 = 3 Then
            Return word3
        Else
            makesimilar = ""
            For x As Integer = 1 To word3.Length
                If x > word1.Length Then
                    makesimilar += Mid(word3, x, 1)
                ElseIf Mid(word1, x, 1) = Mid(word2, x, 1) Then
                    makesimilar += Mid(word1, x, 1)
                Else
                    makesimilar += Mid(word3, x, 1)
                End If
            Next
            Return makesimilar
        End If
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        answered(Button1.Text, Button1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        answered(Button2.Text, Button2)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        answered(Button5.Text, Button5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        answered(Button6.Text, Button6)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        answered(Button8.Text, Button8)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        answered(Button7.Text, Button7)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        answered(Button4.Text, Button4)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        answered(Button3.Text, Button3)
    End Sub
    ''' <summary>
    ''' This is the shared late-bound handler for buttons 9 to 32.
    ''' </summary>
    Private Sub ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        answered(sender.Text, sender)
    End Sub

    Private Sub TmrCountDown_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TmrCountDown.Tick
        ttick += 1
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            Dim p As System.Drawing.Point = Me.Location

            ' A borderless window drifts with the cursor. When the cursor leaves a 50-pixel margin
            ' around it, the window is recentered on the cursor.
            If p.X < (Cursor.Position.X - (Me.Width + 50)) Then p.X = Cursor.Position.X - (Me.Width / 2)
            If p.X > (Cursor.Position.X + 50) Then p.X = Cursor.Position.X - (Me.Width / 2)
            If p.Y < (Cursor.Position.Y - (Me.Height + 50)) Then p.Y = Cursor.Position.Y - (Me.Height / 2)
            If p.Y > (Cursor.Position.Y + 50) Then p.Y = Cursor.Position.Y - (Me.Height / 2)
            Me.Location = p
        End If
        ' TmrCountDown ticks at the Timer default of 100 ms because no Interval is set, so 10 ticks
        ' make one countdown second.
        If ttick >= 10 Then
            Me.BringToFront()
            ' The 25-second start reveals the buttons after one second, and 27 after three.
            If Val(LblTime.Text) > 0 Then
                LblTime.Text = Val(LblTime.Text) - 1
                If Val(LblTime.Text) <= 24 Then
                    For x As Integer = 1 To questionbuttons
                        butt(x).Visible = True
                    Next
                End If
            Else
                ' Hiding the label makes the timeout call answered only once. newword shows the
                ' label again for the next question.
                If LblTime.Visible = True Then
                    LblTime.Visible = False
                    answered("")
                End If
            End If
            ttick = 0
        End If
    End Sub

    ''' <summary>
    ''' The default of 999999 questions keeps the quiz running until the window is closed. A
    ''' ForcedAnswer below 0 means random words.
    ''' </summary>
    Public Sub New(Optional ByVal questions As Integer = 999999, Optional ByVal ForcedAnswer As Integer = -1)
        ' Both values are stored before InitializeComponent, so Load and newword can read them.
        MyBase.New()
        myquestions = questions
        myforcedanswer = ForcedAnswer
        Me.InitializeComponent()
    End Sub

    Private Sub FrmQuizTime_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        defaultbfont = Me.Button1.Font
    End Sub

End Class
