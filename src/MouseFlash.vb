' A borderless, always-on-top window follows the mouse cursor and keeps showing one vocabulary
' word at a time from the shared arrays in mycode (DataK, DataH, DataE, DataScore, DataEg).
' TmrNewWord calls textrefresh, which picks a word that leans toward low scores and draws it into
' the 320x240 bitmap. TimerFlash then counts down and replaces the word with a card that shows all
' three forms plus example text. TmrCursorMove places the window each tick and starts a pending
' quiz on the first clear mouse movement. Settings are read from the ini file in Load and written
' back on close with the scores file.
Imports System.Drawing.Imaging
Public Class MouseFlash
    Inherits vbAccelerator.Components.HotKey.HotKeyForm
    ''' <summary>
    ''' Tray menu filled by PopupAdd in Load and attached to NotifyIcon1.
    ''' </summary>
    Dim ContextMenu1 As Object = New ContextMenu()
    Dim btf As Integer = 1
    ''' <summary>
    ''' Placement mode 1 to 6, in the same order as the Location submenu; mode 5 is placed by
    ''' textrefresh once per word, not by the cursor timer.
    ''' </summary>
    Dim position As Integer = 1
    ''' <summary>
    ''' Index of the word on screen, set by textrefresh and read by TimerFlash_Tick so the card
    ''' shows that same word.
    ''' </summary>
    Dim answernum As Integer = 0
    ''' <summary>
    ''' Flash ticks left before the detail card replaces the single word; textrefresh sets it to 30.
    ''' </summary>
    Dim flashcount As Integer = 0
    ''' <summary>
    ''' Opacity from 0 to 1, applied from the first flash tick; each new word is first shown fully
    ''' opaque.
    ''' </summary>
    Dim mytransp As Single
    ''' <summary>
    ''' Cursor position at the previous move tick, used to detect movement.
    ''' </summary>
    Dim plast As System.Drawing.Point
    ''' <summary>
    ''' Set by TestTimer_Tick and used up on the next clear cursor movement, so the quiz opens only
    ''' while the user is active.
    ''' </summary>
    Dim needquiz As Boolean = False
    ''' <summary>
    ''' Counts quizzes and drills: the first ten calls raise it to 10, the eleventh saves scores and
    ''' resets it, and after that every tenth call saves.
    ''' </summary>
    Dim autosave As Integer = 0
    ''' <summary>
    ''' Move ticks in a row without clear cursor movement. At a 50 ms interval, the 30000 limit used
    ''' in textrefresh is 25 minutes idle.
    ''' </summary>
    Dim lastmove As Integer = 0
    ''' <summary>
    ''' Outline thickness in pixels, used by shadeborder and as extra cleared rows in clearbmp.
    ''' </summary>
    Dim bbord As Integer = 3
    Dim threadans As Integer = -1
    Dim Thread1 As System.Threading.Thread
    ''' <summary>
    ''' Bottom row of the last outlined area; clearbmp clears only down to this row plus the border.
    ''' </summary>
    Dim lastheight As Integer
    ''' <summary>
    ''' Off-screen canvas with alpha that all drawing targets and PictureBox1 displays; its 320x240
    ''' size also bounds the loops in shadeborder and clearbmp.
    ''' </summary>
    Dim mybmp As New Bitmap(320, 240, Imaging.PixelFormat.Format32bppArgb)
    ''' <summary>
    ''' Late-bound absolute value: negates the argument when it is below zero, otherwise returns it
    ''' unchanged.
    ''' </summary>
    Private Function abs(ByVal a)
        If a < 0 Then
            abs = -a
        Else
            abs = a
        End If
    End Function
    Private Sub TmrCursorMove_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TmrCursorMove.Tick
        Dim mynewpoint As Point
        ' Movement counts only beyond 5 pixels on either axis, which ignores jitter. Movement
        ' resets the idle count; stillness raises it up to a 100000 cap so it cannot overflow.
        If (abs(plast.X - Cursor.Position.X) > 5 Or abs(plast.Y - Cursor.Position.Y) > 5) Then
            If needquiz = True Then
                needquiz = False
                TestMe()
                TestTimer.Enabled = True
            End If
            lastmove = 0
        Else
            If lastmove < 100000 Then
                lastmove = lastmove + 1
            End If
        End If

        plast = Cursor.Position
        mynewpoint = New Point
        ' The 10-pixel offsets keep the window off the cursor hotspot. Above and left modes also
        ' subtract the window's own size, e.g. height 30 and cursor y 500 give a top at 460.
        Select Case position
            Case 1 'bahead of cursor
                mynewpoint.X = Cursor.Position.X + 10
                mynewpoint.Y = Cursor.Position.Y + 10
            Case 2 'above
                mynewpoint.X = Cursor.Position.X + 10
                mynewpoint.Y = Cursor.Position.Y - (Me.Height + 10)
            Case 3 'left behind cursor
                mynewpoint.X = Cursor.Position.X - (Me.Width + 10)
                mynewpoint.Y = Cursor.Position.Y + 10
            Case 4 'left above cursor
                mynewpoint.X = Cursor.Position.X - (Me.Width + 10)
                mynewpoint.Y = Cursor.Position.Y - (Me.Height + 10)
            Case 5 'random jump
                ' Random mode changes nothing here, and the final assignment is skipped for it.
                mynewpoint = New Point
            Case 6 'chase
                ' Chase first clamps the window into a 200-pixel box around the cursor, then steps
                ' 1 pixel per tick toward it while more than 50 pixels away. E.g. window x 100 and
                ' cursor x 400 clamp to 200, then step to 201.
                mynewpoint = Me.Location
                If mynewpoint.X < Cursor.Position.X - 200 Then mynewpoint.X = Cursor.Position.X - 200
                If mynewpoint.X > Cursor.Position.X + 200 Then mynewpoint.X = Cursor.Position.X + 200
                If mynewpoint.Y < Cursor.Position.Y - 200 Then mynewpoint.Y = Cursor.Position.Y - 200
                If mynewpoint.Y > Cursor.Position.Y + 200 Then mynewpoint.Y = Cursor.Position.Y + 200
                If mynewpoint.X < Cursor.Position.X - 50 Then mynewpoint.X = mynewpoint.X + 1
                If mynewpoint.X > Cursor.Position.X + 50 Then mynewpoint.X = mynewpoint.X - 1
                If mynewpoint.Y < Cursor.Position.Y - 50 Then mynewpoint.Y = mynewpoint.Y + 1
                If mynewpoint.Y > Cursor.Position.Y + 50 Then mynewpoint.Y = mynewpoint.Y - 1

        End Select
        If position <> 5 Then Me.Location = mynewpoint
    End Sub


    Private Sub MouseFlash_ContextMenuStripChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ContextMenuStripChanged

    End Sub

    Private Sub MouseFlash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        TmrCursorMove_Tick(sender, e)
        ' Settings are stored under the keys that Load reads back.
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "Language", mylanguage)
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "Opacity", mytransp)
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "Timer", TmrCursorMove.Interval)
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "Update", TmrNewWord.Interval)
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "Position", position)
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "Fontscale", fontscale)
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "Flashing", flashing)
        ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "quizlength", quizlength)
        ' The test interval is stored in minutes, e.g. 900000 ms becomes 15. When the timer is
        ' off, -1 is stored, and Load skips enabling the timer for that value.
        If TestTimer.Enabled = True Then
            ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "TestTimer", TestTimer.Interval / 60000)
        Else
            ncoreSetIniValue(IniType.IniGlobal, mycode.inifile, "TestTimer", "-1")
        End If
        ' Hides the tray icon so it does not linger after the process exits.
        NotifyIcon1.Visible = False
        savescores()
    End Sub

    ''' <summary>
    ''' Writes one line per word: key, score, example and example count, separated by backslashes,
    ''' in Unicode. The old file is renamed to .bak first, and the backup is deleted only after the
    ''' new file is closed. An interrupted write therefore leaves the .bak, which loadFile prefers
    ''' and announces as a recovery.
    ''' </summary>
    Public Sub savescores()
        Dim sw As System.IO.StreamWriter
        If System.IO.File.Exists(WordFile & ".scores") Then
            If System.IO.File.Exists(WordFile & ".scores.bak") Then System.IO.File.Delete(WordFile & ".scores.bak")
            Rename(WordFile & ".scores", WordFile & ".scores.bak")
        End If
        sw = New System.IO.StreamWriter(WordFile & ".scores", False, System.Text.Encoding.Unicode)
        ' Covers indices 0 to MaxData; when MaxData is -1 the loop writes no lines.
        For i = 0 To MaxData
            sw.WriteLine(DataK(i) & "\" & DataScore(i) & "\" & DataEg(i) & "\" & DataEgCount(i))
        Next
        sw.Close()
        If System.IO.File.Exists(WordFile & ".scores.bak") Then System.IO.File.Delete(WordFile & ".scores.bak")
    End Sub

    ''' <summary>
    ''' Parses a word list and appends each word not already present, matched on both kanji and
    ''' kana, then restores scores from the list's .scores sidecar. With downgrade, every existing
    ''' match loses 5 points. With import, new words are also appended to the current WordFile. The
    ''' first file loaded becomes WordFile.
    ''' </summary>
    Public Sub loadFile(ByVal filen As String, Optional ByVal downgrade As Boolean = False, Optional ByVal import As Boolean = False)
        Dim lin As String
        Dim kanji As String
        Dim lastk As String
        Dim hirigana As String
        Dim meaning As String
        Dim kmatch As Boolean
        If WordFile = "" Then WordFile = filen
        Dim filename As String
        Dim sr As System.IO.StreamReader
        sr = New System.IO.StreamReader(filen)
        Do While sr.Peek() >= 0
            lin = Trim(sr.ReadLine())
            ' Blank lines and lines starting with ' are skipped. A word line reads "kanji (kana) ::
            ' meaning" or "kanji (kana) : meaning".
            If Len(lin) > 0 And leftstr(lin, 1) <> "'" Then
                ' Kanji is the text before the first parenthesis and kana the text inside the
                ' parentheses. The meaning joins colon-separated items 1 to 3, which covers both
                ' the single- and double-colon forms.
                lastk = Trim(NCoreGetItem(lin, "(", 0))
                hirigana = Trim(ncoregetbetween(lin, "(", ")"))
                meaning = Trim(NCoreGetItem(lin, ":", 1)) & Trim(NCoreGetItem(lin, ":", 2)) & Trim(NCoreGetItem(lin, ":", 3))
                ' With no colon, the next line is read as the meaning, with its "Meaning:" label
                ' and any colons removed; that line is consumed.
                If InStr(lin, ":") = 0 Then
                    lin = sr.ReadLine()
                    meaning = Trim(Replace(Replace(lin, "Meaning:", ""), ":", ""))
                End If
                kmatch = True
                ' Every entry is scanned for each line, and the scan goes on after a match, so all
                ' duplicates get downgraded.
                For i = 0 To mycode.MaxData
                    If (mycode.DataK(i) = lastk And mycode.DataH(i) = hirigana) Then
                        kmatch = False
                        If downgrade = True Then mycode.DataScore(i) = mycode.DataScore(i) - 5
                    End If
                Next
                If kmatch = True Then
                    mycode.MaxData = mycode.MaxData + 1
                    mycode.DataK(mycode.MaxData) = lastk
                    mycode.DataH(mycode.MaxData) = hirigana
                    ' Only the stored meaning is cut to 60 characters; an imported line is written
                    ' with the full meaning.
                    mycode.DataE(mycode.MaxData) = leftstr(meaning, 60)
                    If import = True Then
                        Dim asw As System.IO.StreamWriter
                        ' Each imported word opens, appends and closes the file on its own, in the
                        ' "kanji (kana) :: meaning" form this parser reads back.
                        asw = New System.IO.StreamWriter(mycode.WordFile, True, System.Text.Encoding.Unicode)
                        Dim myline As String
                        myline = lastk & " (" & Trim(hirigana) & ") :: " & Trim(meaning)
                        asw.WriteLine(myline)
                        asw.Close()
                    End If
                End If
            End If
        Loop
        sr.Close()

        ' The sidecar is named after the file just loaded, not WordFile; a leftover .bak takes
        ' priority.
        filename = filen & ".scores"
        If System.IO.File.Exists(filen & ".scores.bak") Then
            filename = filen & ".scores.bak"
            MsgBox("Recovering Backup Scores")
        End If
        If Dir(filename) <> "" Then
            sr = New System.IO.StreamReader(filename)
            Dim found As Boolean = False
            Dim lines As String
            Do While sr.Peek() >= 0
                lines = sr.ReadLine
                If found = False Then
                    lastk = NCoreGetItem(lines, "\", 0)
                    For i = 0 To mycode.MaxData
                        ' Scores match on trimmed kanji only, so each entry with that kanji takes
                        ' the line's score, example (first tab field, at most 60 characters) and
                        ' example count.
                        If Trim(mycode.DataK(i)) = Trim(lastk) Then
                            mycode.DataScore(i) = Val(NCoreGetItem(lines, "\", 1))
                            mycode.DataEg(i) = leftstr(NCoreGetItem(NCoreGetItem(lines, "\", 2), vbTab, 0), 60)
                            mycode.DataEgCount(i) = Val(NCoreGetItem(lines, "\", 3))
                            ' -20 is the floor; DrillMe looks for scores at or below -19.
                            If mycode.DataScore(i) < -20 Then
                                mycode.DataScore(i) = -20
                            End If
                        End If
                    Next i
                End If
            Loop
            sr.Close()
        End If
    End Sub

    ''' <summary>
    ''' Picks the next word, draws it large into the bitmap, outlines it, sizes the window to the
    ''' text, shows it fully opaque and starts the flash countdown.
    ''' </summary>
    Private Sub textrefresh()
        Me.Width = 0
        Me.Height = 0
        If position = 5 Then
            Dim myloc As System.Drawing.Point
            myloc = New Point
            ' Random mode keeps about 80x40 scaled pixels inside the working area; e.g. fontscale
            ' 2 on a 1920-wide area gives x below 1760.
            myloc.X = Rnd() * (Screen.PrimaryScreen.WorkingArea.Width - (80 * mycode.fontscale))
            myloc.Y = Rnd() * (Screen.PrimaryScreen.WorkingArea.Height - (40 * mycode.fontscale))
            Me.Location = myloc
        End If
        Me.SuspendLayout()
        Dim mydata As Integer
        Dim newdata As Integer
        Dim count As Integer
        ' A random index is redrawn while its score is at or above a threshold that starts at -20
        ' and rises by 1 every second redraw. The loop stops once that step count reaches
        ' MaxData/20. With MaxData 99 it stops after at most 10 redraws; with MaxData 0 the first
        ' pick stands.
        mydata = Int(Rnd() * (mycode.MaxData + 1))
        newdata = 0
        count = 0
        While (newdata < (mycode.MaxData / 20) And DataScore(mydata) >= (0 - (20 - newdata)))
            count = count + 1
            If count = 2 Then
                count = 0
                newdata = newdata + 1
            End If
            mydata = Int(Rnd() * (mycode.MaxData + 1))
        End While

        answernum = mydata
        Dim myfont As Font
        myfont = New Font("Microsoft Sans Serif", 15.75 * fontscale)
        Dim g As Graphics = Graphics.FromImage(mybmp)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        PictureBox1.Width = mybmp.Width
        PictureBox1.Height = mybmp.Height
        ' Clears only the rows used last time; the rows below are left as they are.
        clearbmp(lastheight)
        Dim tmpstr As String = ""
        Select Case mylanguage
            Case 1
                tmpstr = DataK(answernum)
            Case 2
                tmpstr = mycode.DataH(answernum)
            Case 3
                tmpstr = engtrim(mycode.DataE(answernum))
        End Select
        ' Drawing at (3,3) leaves room for the 3-pixel outline above and to the left.
        g.DrawString(tmpstr, myfont, New SolidBrush(mycode.randomcolor()), 3, 3)
        shadeborder(myfont.Height)
        ' The window is sized to the measured text plus 10 pixels wide and the font height plus 5,
        ' so only the top-left part of the bitmap shows.
        Me.Width = g.MeasureString(tmpstr, myfont).Width + 10
        Me.Height = myfont.Height + 5
        PictureBox1.Image = mybmp
        PictureBox1.Refresh()
        PictureBox1.Visible = True
        ' Any exception from setting Opacity is ignored, and the word still shows.
        Try
            Me.Opacity = 1
        Catch ex As Exception

        End Try
        flashcount = 30
        TimerFlash.Enabled = True
        ' After more than 30000 idle cursor ticks, the window is raised again.
        If lastmove > 30000 Then
            Me.BringToFront()
            btf = 1
        End If
        Me.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Builds the tray menu and reads each setting with its default: opacity 0.75, language 1, 50
    ''' ms cursor timer, 5000 ms update, position 1, font 1, flashing off, quiz length 2 and a
    ''' 15-minute test timer. It then loads the word file named on the command line and shows the
    ''' first word.
    ''' </summary>
    Private Sub MouseFlash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
        ' In each string, the first backslash field becomes a submenu caption and the rest become
        ' items. Generic_MenuHandler matches lower-cased text before "/", so item text must equal
        ' its Case labels.
        PopupAdd("Transparency / 透明さ\100%\75%\50%\25%", ContextMenu1)
        PopupAdd("Update / 更新\2sec\3sec\5sec\10sec\20sec\30sec\60sec", ContextMenu1)
        PopupAdd("Language / 国語\1-Kanji\2-Kana\3-English", ContextMenu1)
        PopupAdd("Location / 場所\Below\Above\Left-below\Left-Above\Random\Chase", ContextMenu1)
        PopupAdd("Font / 文字\1x\1.5x\2x\2.5x\3x\4x\8x\16x", ContextMenu1)
        PopupAdd("RetestBias / 失敗差別\R0\R1\R2\R3\R4", ContextMenu1)
        PopupAdd("TestTimer / 試験時間\1Min\2Mins\3Mins\5Mins\10Mins\15Mins\30Mins\60Mins\Off", ContextMenu1)
        PopupAdd("TestLength / 試験長さ\2Q\4Q\6Q\8Q\10Q", ContextMenu1)
        PopupAdd("Advanced / 管理\HeavyDrillRange\Import\BringToFront\Flashing", ContextMenu1)
        PopupAdd("Test Me / 試験", ContextMenu1)
        PopupAdd("Ticker / チッカー", ContextMenu1)
        PopupAdd("Dictionary / 辞典", ContextMenu1)
        PopupAdd("Add New Word / 新言葉を登録", ContextMenu1)
        PopupAdd("About / 情報", ContextMenu1)
        PopupAdd("Close / 終了", ContextMenu1)
        NotifyIcon1.ContextMenu = ContextMenu1
        mytransp = NCoreGetIniValue(mycode.inifile, "Opacity", 0.75, False)
        mylanguage = NCoreGetIniValue(mycode.inifile, "Language", 1, False)
        TmrCursorMove.Interval = NCoreGetIniValue(mycode.inifile, "Timer", 50, False)
        TmrNewWord.Interval = NCoreGetIniValue(mycode.inifile, "Update", 5000, False)
        position = NCoreGetIniValue(mycode.inifile, "Position", 1, False)
        fontscale = NCoreGetIniValue(mycode.inifile, "fontscale", 1, False)
        flashing = NCoreGetIniValue(mycode.inifile, "flashing", 0, False)
        nothreads = NCoreGetIniValue(mycode.inifile, "nothreads", 1, False)
        quizlength = NCoreGetIniValue(mycode.inifile, "quizlength", 2, False)

        ' The stored value is in minutes, e.g. 15 becomes 900000 ms; -1 leaves TestTimer as it
        ' was.
        If NCoreGetIniValue(mycode.inifile, "TestTimer", 15, False) > -1 Then
            TestTimer.Interval = 60000 * NCoreGetIniValue(mycode.inifile, "TestTimer", 15, False)
            TestTimer.Enabled = True
        End If
        ' Seeds Rnd so word order differs between runs.
        Randomize()
        Dim SplashArgs() As String = System.Environment.GetCommandLineArgs()
        If Not SplashArgs Is Nothing Then
            Try
                ' Index 0 is the program path and index 1 the word file. With no argument, End
                ' stops the application after the message. Exceptions from loadFile are swallowed,
                ' and startup goes on with whatever was loaded.
                If SplashArgs.GetUpperBound(0) > 0 Then
                    loadFile(SplashArgs(1))
                Else
                    MsgBox("No wordlist specified, you should pass a filename as an argument, if you are making a new wordlist, please create a blank text file")
                    End
                End If
            Catch ex As Exception

            End Try

        End If

        ' Shows a word at once instead of waiting for the first TmrNewWord tick.
        textrefresh()
    End Sub
    ''' <summary>
    ''' Text with a backslash becomes a submenu whose children are fields 1 to NcoreCountItems. Only
    ''' leaf items get the click handler, so submenu captions do nothing when clicked.
    ''' </summary>
    Private Sub PopupAdd(ByVal lin As String, ByVal contextmenu1 As System.Windows.Forms.ContextMenu)
        Dim FileItem As MenuItem
        Dim NewItem2 As MenuItem
        If InStr(lin, "\") > 0 Then
            FileItem = New MenuItem

            FileItem.Text = NCoreGetItem(lin, "\", 0)
            contextmenu1.MenuItems.Add(FileItem)
            For i = 1 To NcoreCountItems(lin, "\")
                NewItem2 = New MenuItem

                NewItem2.Text = NCoreGetItem(lin, "\", i)
                FileItem.MenuItems.Add(NewItem2)
                AddHandler NewItem2.Click, AddressOf Generic_MenuHandler
            Next
        Else
            NewItem2 = New MenuItem

            NewItem2.Text = lin
            contextmenu1.MenuItems.Add(NewItem2)
            AddHandler NewItem2.Click, AddressOf Generic_MenuHandler
        End If
    End Sub
    ''' <summary>
    ''' Runs only while the test timer is on, so "Test Me" does nothing while the timer is Off. Both
    ''' timers stay off during the modal quiz, so neither can start a nested quiz. The window stays
    ''' hidden until the quiz closes.
    ''' </summary>
    Public Sub TestMe()
        If TestTimer.Enabled = False Then Exit Sub '15/02/2008
        DrillTimer.Enabled = False
        TestTimer.Enabled = False
        If autosave >= 10 Then
            autosave = 0
            savescores()
        End If
        autosave = autosave + 1
        Me.Visible = False
        Dim testform As FrmQuizTime
        ' A normal test passes quizlength and -1, while DrillMe passes 2 and a word index.
        testform = New FrmQuizTime(quizlength, -1)
        testform.ShowDialog()
        ' Any exception from showing the window again is ignored, so the timers are still
        ' re-enabled.
        Try
            Me.Visible = True
        Catch ex As Exception

        End Try
        DrillTimer.Enabled = True
        TestTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Finds the highest index whose score is at or below -19 and drills it with a two-question
    ''' quiz, e.g. scores -20, 3, -19, 0 give index 2. With no such word, nothing happens.
    ''' </summary>
    Public Sub DrillMe()
        If TestTimer.Enabled = False Then Exit Sub '15/02/2008
        Dim maxn As Integer
        maxn = -1
        For i = 0 To MaxData
            If DataScore(i) <= -19 Then
                maxn = i
            End If
        Next
        If maxn < 0 Then Exit Sub
        TestTimer.Enabled = False
        DrillTimer.Enabled = False
        If autosave >= 10 Then
            autosave = 0
            savescores()
        End If
        autosave = autosave + 1
        Me.Visible = False
        Dim testform As FrmQuizTime
        testform = New FrmQuizTime(2, maxn)
        testform.ShowDialog()
        Try
            Me.Visible = True
        Catch ex As Exception

        End Try
        DrillTimer.Enabled = True
        TestTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Late-bound on sender. The command is the trimmed, lower-cased caption text before "/", e.g.
    ''' "Close / ..." becomes "close", and each Case sets shared state that the timers read on their
    ''' next tick.
    ''' </summary>
    Public Sub Generic_MenuHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim menitems As ContextMenu
        Select Case LCase(NCoreGetItem(sender.Parent.GetType.ToString, ".", NcoreCountItems(sender.Parent.GetType.ToString, ".")))
            Case "contextmenu"
                menitems = sender.Parent
            Case "menuitem"
                menitems = sender.Parent.parent
        End Select
        Dim selected As String
        selected = LCase(Trim(NCoreGetItem(CStr(sender.text), "/", 0)))
        Select Case selected

            Case "import"
                Dim ldialog As OpenFileDialog
                ldialog = New OpenFileDialog
                ldialog.Filter = "All files (*.*)|*.*"
                ldialog.ShowDialog()
                If ldialog.FileName <> "" Then
                    ' Import runs with downgrade and import both on. Words already known lose 5
                    ' points, new words are appended to WordFile, and the imported file's own
                    ' sidecar scores are applied by kanji.
                    loadFile(ldialog.FileName, True, True)
                End If

            Case "2q"
                quizlength = 2
            Case "4q"
                quizlength = 4
            Case "6q"
                quizlength = 6
            Case "8q"
                quizlength = 8
            Case "heavydrillrange"
                minprob = InputBox("Minimum Heavy Drill", "", "-999")
                maxprob = InputBox("Maximum Heavy Drill", "", "999")
            Case "10q"
                quizlength = 10
            Case "bringtofront"
                Me.BringToFront()
            Case "r0"
                retestbias = 0
            Case "r1"
                retestbias = 1
            Case "r2"
                retestbias = 2
            Case "r3"
                retestbias = 3
            Case "r4"
                retestbias = 4
            Case "add new word"
                Dim bform As frmNewWord
                bform = New frmNewWord("", "", "", False)
                bform.Show()
            Case "flashing"
                ' Toggles between 0 and 1.
                flashing = 1 - flashing
            Case "dictionary"
                ' The dictionary file is looked up in the current working directory.
                If System.IO.File.Exists("edict") = False Then
                    MsgBox("Can't find Edict!")
                    Exit Sub
                End If
                ' Creates one search window and reuses it on later clicks.
                If mysearch Is Nothing Then
                    Dim bform As frmSearch
                    bform = New frmSearch()
                    mysearch = bform
                End If
                mysearch.Show()
                mysearch.BringToFront()
                mysearch.Focus()
            Case "1min"
                ' Each timer choice sets minutes times 60000 ms and turns the test timer on; Off
                ' disables it, and closing then stores -1.
                TestTimer.Interval = 60000
                TestTimer.Enabled = True
            Case "2mins"
                TestTimer.Interval = 120000
                TestTimer.Enabled = True
            Case "3mins"
                TestTimer.Interval = 180000
                TestTimer.Enabled = True
            Case "5mins"
                TestTimer.Interval = 300000
                TestTimer.Enabled = True
            Case "10mins"
                TestTimer.Interval = 600000
                TestTimer.Enabled = True
            Case "15mins"
                TestTimer.Interval = 900000
                TestTimer.Enabled = True
            Case "30mins"
                TestTimer.Interval = 1800000
                TestTimer.Enabled = True
            Case "60mins"
                TestTimer.Interval = 3600000
                TestTimer.Enabled = True
            Case "off"
                TestTimer.Enabled = False
            Case "test me"
                TestMe()


            Case "ticker"
                Dim bform As FrmTicker
                bform = New FrmTicker()
                bform.Show()
            Case "close"
                Me.Close()
            Case "1-kanji"
                mylanguage = 1
            Case "2-kana"
                mylanguage = 2
            Case "3-english"
                mylanguage = 3
            Case "100%"
                ' Takes effect at the next flash tick.
                mytransp = 1
            Case "75%"
                mytransp = 0.75
            Case "50%"
                mytransp = 0.5
            Case "25%"
                mytransp = 0.25
            Case "1sec"
                TmrNewWord.Interval = 1000
            ' The new word interval applies to TmrNewWord at once.
            Case "2sec"
                TmrNewWord.Interval = 2000
            Case "3sec"
                TmrNewWord.Interval = 3000
            Case "5sec"
                TmrNewWord.Interval = 5000
            Case "10sec"
                TmrNewWord.Interval = 10000
            Case "20sec"
                TmrNewWord.Interval = 20000
            Case "30sec"
                TmrNewWord.Interval = 30000
            Case "60sec"
                TmrNewWord.Interval = 60000
            Case "about"
                Dim scoretable(80) As Integer
                Dim scoretotal As Single
                Dim lsc As String
                Dim i As Integer
                ' Each score is shifted by 20 into buckets 0 to 80, so -20 falls in bucket 0 and
                ' anything above 60 is pooled in bucket 80.
                For i = 0 To MaxData
                    lsc = DataScore(i)
                    lsc = lsc + 20
                    If lsc < 0 Then lsc = 0
                    If lsc > 80 Then lsc = 80
                    scoretable(lsc) = scoretable(lsc) + 1
                    scoretotal = scoretotal + DataScore(i)
                Next
                Dim mystringout As String
                Dim minscore As Integer
                Dim maxscore As Integer
                Dim lin As Integer
                mystringout = "Wordlist size " & mycode.MaxData + 1 & " - "
                minscore = 50
                maxscore = 0
                ' The lowest and highest non-empty buckets bound the rows printed.
                For i = 0 To 80
                    If scoretable(i) > 0 And i < minscore Then minscore = i
                    If scoretable(i) > 0 And i > maxscore Then maxscore = i
                Next
                If mycode.MaxData >= 0 Then mystringout = mystringout & "Average Score " & scoretotal / (mycode.MaxData + 1) & vbCrLf
                For i = minscore To maxscore
                    ' Labels between -9 and 9 get a leading space so the colons line up.
                    If (i - 20 > -10 And i - 20 < 10) Then mystringout = mystringout & " "
                    mystringout = mystringout + leftstr(i - 20 & "    ", 3) + ":"
                    If scoretable(i) > 0 Then mystringout = mystringout & "|"
                    ' Bar length is the bucket's share of the list times 600, plus one bar for any
                    ' non-empty bucket. E.g. 50 of 1000 words give 30 + 1 bars.
                    For lin = 1 To Int(scoretable(i) * 600 / (mycode.MaxData + 1))
                        mystringout = mystringout & "|"
                    Next
                    If scoretable(i) > 0 Then mystringout = mystringout & "     " & scoretable(i) & ""
                    mystringout = mystringout & vbCrLf
                Next
                Dim tickerform As frmInfo
                tickerform = New frmInfo(mystringout)
                tickerform.Show()

            Case "below"
                ' Sets the placement mode that TmrCursorMove uses.
                position = 1
            Case "above"
                position = 2
            Case "left-below"
                position = 3
            Case "left-above"
                position = 4
            Case "random"
                position = 5
            Case "chase"
                position = 6
            Case "1x"
                ' The scale applies from the next textrefresh.
                fontscale = 1
            Case "1.5x"
                fontscale = 1.5
            Case "2x"
                fontscale = 2
            Case "2.5x"
                fontscale = 2.5
            Case "3x"
                fontscale = 3
            Case "4x"
                fontscale = 4
            Case "8x"
                fontscale = 8
            Case "16x"
                fontscale = 16

        End Select
    End Sub
    Private Sub TmrNewWord_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TmrNewWord.Tick
        textrefresh()
    End Sub

    ''' <summary>
    ''' The first tick lowers opacity from 1 to mytransp. While flashing is on, each tick redraws
    ''' the same word in a new random color over the old pixels. When flashcount reaches zero, a
    ''' card is drawn: the shown form first, then the other two, then example text in a smaller
    ''' font. The window is then resized and the timer stops itself.
    ''' </summary>
    Private Sub TimerFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFlash.Tick
        Try
            Me.Opacity = mytransp
        Catch ex As Exception

        End Try
        If flashing = 1 Then
            Dim myfont As Font
            myfont = New Font("Microsoft Sans Serif", 15.75 * fontscale)
            Dim g As Graphics
            g = Graphics.FromImage(mybmp)
            Dim tmpstr As String = ""
            Select Case mylanguage
                Case 1
                    tmpstr = DataK(answernum)
                Case 2
                    tmpstr = DataH(answernum)
                Case 3
                    tmpstr = engtrim(DataE(answernum))
            End Select
            g.DrawString(tmpstr, myfont, New SolidBrush(mycode.randomcolor()), 3, 3)
            PictureBox1.Refresh()
        End If
        If flashcount > 0 Then
            flashcount = flashcount - 1
        Else
            Me.Width = 0
            Me.Height = 0
            Dim mywidth As Integer
            mywidth = 0

            Dim g As Graphics = Graphics.FromImage(mybmp)
            clearbmp(Me.lastheight)
            Dim mypopup(3) As String
            ' The form that was shown heads the card; only the English form goes through engtrim.
            Select Case mylanguage
                Case 1
                    mypopup(0) = DataK(answernum)
                    mypopup(1) = DataH(answernum)
                    mypopup(2) = DataE(answernum)
                Case 2
                    mypopup(0) = DataH(answernum)
                    mypopup(1) = DataK(answernum)
                    mypopup(2) = DataE(answernum)
                Case 3
                    mypopup(0) = engtrim(DataE(answernum))
                    mypopup(1) = DataK(answernum)
                    mypopup(2) = DataH(answernum)
            End Select
            Dim myfont As Font
            Dim myfontSmall As Font
            myfont = New Font("Microsoft Sans Serif", 8.25 * fontscale)
            myfontSmall = New Font("Microsoft Sans Serif", 6 * fontscale)
            Dim cres As String
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
            g.DrawString(mypopup(0), myfont, New SolidBrush(mycode.randomcolor()), 3, 3)
            g.DrawString(mypopup(1), myfont, New SolidBrush(mycode.randomcolor()), 3, 3 + myfont.Height)
            g.DrawString(mypopup(2), myfont, New SolidBrush(mycode.randomcolor()), 3, 3 + myfont.Height * 2)
            ' The example is the first tab field of DataEg.
            cres = NCoreGetItem(mycode.DataEg(answernum), vbTab, 0)
            If g.MeasureString(mypopup(0), myfont).Width > mywidth Then mywidth = g.MeasureString(mypopup(0), myfont).Width
            If g.MeasureString(mypopup(1), myfont).Width > mywidth Then mywidth = g.MeasureString(mypopup(1), myfont).Width
            If g.MeasureString(mypopup(2), myfont).Width > mywidth Then mywidth = g.MeasureString(mypopup(2), myfont).Width
            If g.MeasureString(cres, myfontSmall).Width > mywidth Then mywidth = g.MeasureString(cres, myfontSmall).Width
            ' Width is capped at the 320-pixel bitmap.
            If mywidth > 320 Then mywidth = 320
            ' An example wider than 310 pixels is split after its longest prefix under 300 pixels.
            ' The loop runs from full length down, and c keeps the first fit. If no prefix fits, c
            ' stays 0 and the whole text moves to the second line.
            If g.MeasureString(cres, myfontSmall).Width > 310 Then
                Dim c As Integer
                c = 0
                For i = Len(cres) To 1 Step -1
                    If g.MeasureString(mycode.leftstr(cres, i), myfontSmall).Width < 300 And c = 0 Then c = i
                Next
                cres = mycode.leftstr(cres, c) + Chr(13) + Chr(10) + mycode.rightstr(cres, Len(cres) - c)
            End If
            ' The example is drawn only in kanji and kana modes.
            If mylanguage < 3 Then g.DrawString(cres, myfontSmall, New SolidBrush(mycode.randomcolor()), 3, 3 + myfont.Height * 3)
            ' This local shadows the field. Three normal lines plus two small ones, capped at 237,
            ' give the height, and shadeborder then stores the clamped value in the field.
            Dim lastheight As Integer
            lastheight = (myfont.Height * 3) + (myfontSmall.Height * 2)
            If lastheight > 240 - 3 Then lastheight = 240 - 3
            shadeborder(lastheight + 1)
            Me.Width = mywidth
            Me.Height = lastheight + 5
            PictureBox1.Image = mybmp
            PictureBox1.Refresh()
            PictureBox1.Visible = True
            PictureBox1.BringToFront()
            TimerFlash.Enabled = False
            ' Shown only if the dictionary window has never been created.
            If mysearch Is Nothing Then
                Me.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Outlines drawn text in black. Each coloured pixel in rows 1 to mmy fills transparent
    ''' neighbours within bbord columns either side. Vertically, the fill reaches bbord rows only at
    ''' a glyph's top or bottom edge, and just one row where the pixel above or below is also
    ''' coloured. Ends by recording mmy as lastheight.
    ''' </summary>
    Private Sub shadeborder(ByVal mmy As Integer)
        Dim abyte As Integer
        abyte = mytransp * 255
        If abyte > 255 Then abyte = 255
        ' Rows whose outline would reach past the 240-pixel bitmap are not scanned.
        If mmy > 240 - 1 - bbord Then mmy = 240 - 1 - bbord
        For y = 1 To mmy
            For x = 1 To 320 - 1 - bbord
                Dim help As Color
                help = mybmp.GetPixel(x, y)
                ' Black pixels count as background, so outline pixels never start more outline.
                If help.A > 0 And (help.R > 0 Or help.G > 0 Or help.B > 0) Then
                    Dim limb As Integer
                    Dim limt As Integer
                    limt = y - bbord
                    limb = y + bbord
                    help = mybmp.GetPixel(x, y - 1)
                    If help.A > 0 And (help.R > 0 Or help.G > 0 Or help.B > 0) Then limt = y - 1
                    help = mybmp.GetPixel(x, y + 1)
                    If help.A > 0 And (help.R > 0 Or help.G > 0 Or help.B > 0) Then limb = y + 1

                    For mx = x - bbord To x + bbord
                        For py = limt To limb
                            help = mybmp.GetPixel(mx, py)
                            If help.A = 0 Then
                                mybmp.SetPixel(mx, py, Color.Black)
                            End If
                        Next
                    Next
                    ' Skips ahead, since the columns just covered already carry outline.
                    x = x + bbord / 2
                End If
            Next
        Next
        lastheight = mmy
    End Sub

    ''' <summary>
    ''' Clears rows 0 to mmy plus bbord, the text and its outline, and leaves those pixels
    ''' transparent, since the second Clear overwrites the first.
    ''' </summary>
    Private Sub clearbmp(ByVal mmy As Integer)
        Dim g As Graphics = Graphics.FromImage(mybmp)
        g.SetClip(New RectangleF(0, 0, 320, mmy + 1 + bbord))
        g.Clear(Color.Black)
        g.Clear(Color.Transparent)

    End Sub
    ''' <summary>
    ''' In borderless mode, a cursor moving over the window pushes it back below-right of the
    ''' cursor.
    ''' </summary>
    Private Sub MouseFlash_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim mynewpoint As Point
        If Me.FormBorderStyle = FormBorderStyle.None Then
            mynewpoint.X = Cursor.Position.X + 10
            mynewpoint.Y = Cursor.Position.Y + 10
            Me.Location = mynewpoint
        End If
    End Sub

    Private Sub Label1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        ' The labels forward their moves so the window reacts the same over them.
        MouseFlash_MouseMove(sender, e)
    End Sub

    Private Sub Label2_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        MouseFlash_MouseMove(sender, e)
    End Sub

    Private Sub Label3_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        MouseFlash_MouseMove(sender, e)
    End Sub

    ''' <summary>
    ''' Only flags the quiz and beeps; TmrCursorMove opens it on the next clear movement.
    ''' </summary>
    Private Sub TestTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestTimer.Tick
        needquiz = True
        Beep()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Opens a quiz at once, still only while the test timer is on.
        TestMe()
    End Sub
    Overloads Shared Sub Main()
        ' Runs the form's default instance as the main window.
        Application.Run(MouseFlash)
    End Sub

    Private Sub DrillTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrillTimer.Tick
        ' Stays off while the modal drill runs so ticks cannot start another drill.
        DrillTimer.Enabled = False
        DrillMe()
        DrillTimer.Enabled = True
    End Sub
End Class
