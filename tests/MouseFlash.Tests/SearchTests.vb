Imports System.IO

''' <summary>
''' Each test builds small EUC-JP dictionaries in the working directory and drives the search form
''' through its buttons, timers and result list.
''' </summary>
Public Class SearchTests
    Inherits FormTest

    Private Sub WriteEuc(ByVal name As String, ByVal ParamArray lines() As String)
        ' The dictionaries are written in EUC-JP, while the score and replay files in the other
        ' tests are UTF-16.
        File.WriteAllLines(name, lines, Text.Encoding.GetEncoding("EUC-JP"))
    End Sub

    ''' <summary>Writes small dictionaries and opens the search form from the tray menu.</summary>
    Private Function OpenDictionary(Optional ByVal sublines() As String = Nothing) As frmSearch
        ' The default edict_sub holds a single entry. The over-ten test passes its own lines to
        ' push the match count past ten.
        WriteEuc("edict_sub", If(sublines, {"猫 [ねこ] /(n) cat/(P)/"}))
        WriteEuc("edict", "猫 [ねこ] /(n) cat/(P)/", "子猫 [こねこ] /(n) kitten/", "山猫 [やまねこ] /(n) wildcat/")
        ' Kanjidic lines hold the kanji, its codes, readings and {meaning}. Examples come in A:/B:
        ' pairs, and each A line carries the Japanese, a tab and the English with an #ID.
        WriteEuc("kanjidic", "猫 472D U732b N3010 L246 ビョウ ねこ {cat}", "子 3B52 U5b50 L103 シ ス こ {child}")
        WriteEuc("examples", "A: 子猫が好きです。" & vbTab & "I like kittens.#ID=1", "B: 子猫 が 好き")
        ' Under MONO_IOMAP, Mono finds the fixed path c:\enamdict by its literal name but opens
        ' c:/enamdict below the working directory, so the names list is written under both.
        WriteEuc("names", "山田 [やまだ] /Yamada (s)/")
        File.Move("names", "c:\enamdict")
        Directory.CreateDirectory("c:")
        WriteEuc("c:\enamdict", "山田 [やまだ] /Yamada (s)/")
        ' A word list has to be loaded before the tray menu's Dictionary item can be used.
        Dim f As MouseFlash = StartOn(WriteList("犬 (いぬ) :: dog"))
        Menu(f, "Dictionary")
        Return OpenForm(Of frmSearch)()
    End Function

    Private Function Results(ByVal s As frmSearch) As String()
        Dim r As New List(Of String)
        For Each item As Object In s.LstResults.Items
            r.Add(item.ToString)
        Next
        Return r.ToArray
    End Function

    Private Function Search(ByVal s As frmSearch, ByVal text As String, ByVal button As Button) As String()
        s.TxtSearchFor.Text = text
        ' PerformClick runs the button's handler synchronously, so the list can be read straight
        ' after it.
        button.PerformClick()
        Return Results(s)
    End Function

    <Fact>
    Public Sub DictionaryNeedsEdictAndOpensOnce()
        Dim f As MouseFlash = StartOn(WriteList("犬 (いぬ) :: dog"))
        Dim message As String = ""
        WhenShown(Sub(d)
                      message = Field(d, "msgbox_text")
                      d.Close()
                  End Sub)
        Menu(f, "Dictionary")
        ' With no edict file present, Dictionary only shows this message and opens no search form.
        Assert.Equal("Can't find Edict!", message)
        Assert.Null(OpenForm(Of frmSearch)())
        File.WriteAllText("edict", "")
        Menu(f, "Dictionary")
        Dim s As frmSearch = OpenForm(Of frmSearch)()
        ' A second Dictionary brings back the same form, the one held in mysearch, and does not
        ' open another.
        Menu(f, "Dictionary")
        Assert.Same(s, mysearch)
        Assert.Same(s, OpenForm(Of frmSearch)())
    End Sub

    <Fact>
    Public Sub SmartSearchGoesOnToEdictAndKanjidicOnlyForFewMatches()
        Dim s As frmSearch = OpenDictionary()
        ' The kanjidic line is marked "* " and the first edict line "** ". edict_sub alone gave
        ' one match, so the search went on to edict.
        Assert.Equal({"* 猫 [ビョウ ねこ] / (Kanji) cat ~ 472D U732b N3010 L246", "** 猫 [ねこ] /(n) cat/(P)/", "子猫 [こねこ] /(n) kitten/", "山猫 [やまねこ] /(n) wildcat/"},
                     Search(s, "猫", s.BtnSmartSearch))
        ' A Timer3 tick moves the selection onto the first result.
        Fire(s, "Timer3_Tick")
        Assert.Equal(0, s.LstResults.SelectedIndex)
        Assert.Equal({"No results"}, Search(s, "馬", s.BtnSmartSearch))
        ' Enter on a box of spaces searches for a space, which every line holds.
        s.TxtSearchFor.Text = " "
        Fire(s, "TxtSearchFor_KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(5, Results(s).Length)
    End Sub

    <Fact>
    Public Sub SmartSearchStopsAtTheSubsetForOverTenMatches()
        Dim many As New List(Of String)
        For n As Integer = 1 To 11
            many.Add("子" & n & " [こ] /(n) child " & n & "/")
        Next
        Dim s As frmSearch = OpenDictionary(many.ToArray)
        Dim r() As String = Search(s, "子", s.BtnSmartSearch)
        ' edict is not read; kanjidic still is, for a single kanji.
        Assert.Equal(12, r.Length)
        Assert.Contains("* 子 [シ ス こ] / (Kanji) child ~ 3B52 U5b50 L103", r)
        Assert.DoesNotContain("子猫 [こねこ] /(n) kitten/", r)
    End Sub

    <Fact>
    Public Sub FullEgAndNameSearches()
        Dim s As frmSearch = OpenDictionary()
        ' Full search for 子 finds the kanjidic line and 子猫 in edict. 山猫 and 猫 don't hold 子.
        Assert.Equal({"* 子 [シ ス こ] / (Kanji) child ~ 3B52 U5b50 L103", "** 子猫 [こねこ] /(n) kitten/"}, Search(s, "子", s.BtnFullSearch))
        ' Terms split by 、 must all appear, in that order.
        Assert.Equal({"子猫 [こねこ] /(n) kitten/"}, Search(s, "子、猫", s.BtnFullSearch))
        ' Swapping the terms to 猫、子 finds nothing, because 子 must come before 猫.
        Assert.Empty(Search(s, "猫、子", s.BtnFullSearch))
        ' The example search returns the A line marked "#eg: ", with its tab and ID kept.
        Assert.Equal({"** #eg: 子猫が好きです。" & vbTab & "I like kittens.#ID=1"}, Search(s, "好き", s.BtnEgSearch))
        Assert.Equal({"** 山田 [やまだ] /Yamada (s)/"}, Search(s, "山田", s.BtnNameSearch))
    End Sub

    <Fact>
    Public Sub SelectedResultFillsTheDetailPaneWithOrWithoutThreads()
        Dim s As frmSearch = OpenDictionary()
        Search(s, "子", s.BtnFullSearch)
        ' Index 1 is the 子猫 edict line. The Timer1 tick builds the detail pane from it: the word,
        ' each kanji's kanjidic entry with the number after L in brackets (103, 246), and the
        ' examples without their #ID.
        s.LstResults.SelectedIndex = 1
        Fire(s, "Timer1_Tick")
        Dim detail As String = s.RtbAdvancedResults.Text
        For Each part As String In {"子猫  -  こねこ", "kitten", "子 (103) - シ ス こ", "child", "猫 (246) - ビョウ ねこ", "   cat", "子猫が好きです。", "I like kittens."}
            Assert.Contains(part, detail)
        Next
        Assert.DoesNotContain("#ID", detail)
        ' The first two characters of the example are its word 子猫, which is shown in red.
        s.RtbAdvancedResults.Select(detail.IndexOf("子猫が"), 2)
        Assert.Equal(Color.Red, s.RtbAdvancedResults.SelectionColor)
        ' With nothreads set to 0, the pane for a new selection may be filled later. The loop
        ' polls every 50 ms, ticking Timer1, for up to ten seconds.
        nothreads = 0
        s.LstResults.SelectedIndex = 0
        Dim until As Date = Now.AddSeconds(10)
        Do Until s.RtbAdvancedResults.Text.Contains("子猫が好きです。") Or Now > until
            Threading.Thread.Sleep(50)
            Fire(s, "Timer1_Tick")
        Loop
        Assert.Contains("子 (103) - シ ス こ", s.RtbAdvancedResults.Text)
        Assert.Contains("子猫が好きです。", s.RtbAdvancedResults.Text)
    End Sub

    <Fact>
    Public Sub DetailPaneKeepsEveryExampleShortestFirst()
        Dim s As frmSearch = OpenDictionary()
        ' The examples file is replaced after the form has opened, and this test expects the pane
        ' to show all three new examples.
        WriteEuc("examples", "A: 猫は魚を食べる。" & vbTab & "The cat eats fish.#ID=1", "B: 猫 は 魚", "A: 猫が好きです。" & vbTab & "I like cats.#ID=2", "B: 猫 が 好き",
                 "A: 猫だ。" & vbTab & "It is a cat.#ID=3", "B: 猫 だ")
        Search(s, "猫", s.BtnFullSearch)
        s.LstResults.SelectedIndex = 1
        Fire(s, "Timer1_Tick")
        Dim at As New List(Of Integer)
        For Each part As String In {"猫だ。", "It is a cat.", "猫が好きです。", "I like cats.", "猫は魚を食べる。", "The cat eats fish."}
            at.Add(s.RtbAdvancedResults.Text.IndexOf(part))
        Next
        Assert.DoesNotContain(-1, at)
        ' The positions are already in ascending order, so the examples run from shortest to
        ' longest: 猫だ。 (3 characters), 猫が好きです。 (7), 猫は魚を食べる。 (8).
        Assert.Equal(at.OrderBy(Function(i) i), at)
    End Sub

    <Fact>
    Public Sub CopiedTextIsSearchedAtOnce()
        Dim s As frmSearch = OpenDictionary()
        Clipboard.SetText("子猫")
        ' A Timer1 tick takes the new clipboard text into the search box and searches for it
        ' straight away.
        Fire(s, "Timer1_Tick")
        Assert.Equal("子猫", s.TxtSearchFor.Text)
        Assert.Contains("** 子猫 [こねこ] /(n) kitten/", Results(s))
    End Sub

    <Fact>
    Public Sub OnTopTogglesAndAddOpensTheNewWordForm()
        Dim s As frmSearch = OpenDictionary()
        s.btnOnTop.PerformClick()
        Assert.True(s.TopMost)
        s.btnOnTop.PerformClick()
        Assert.False(s.TopMost)
        Search(s, "好き", s.BtnEgSearch)
        s.LstResults.SelectedIndex = 0
        s.BtnAdd.PerformClick()
        ' An example line gives no word to add, so no new-word form opens.
        Assert.Null(OpenForm(Of frmNewWord)())
        Search(s, "猫", s.BtnFullSearch)
        s.LstResults.SelectedIndex = 1
        s.BtnAdd.PerformClick()
        Dim w As frmNewWord = OpenForm(Of frmNewWord)()
        ' The English is trimmed before comparing, so only the meaning "cat" from the edict line
        ' is checked.
        Assert.Equal({"猫", "ねこ", "cat"}, {w.TxtKanji.Text, w.TxtKana.Text, Trim(w.TxtEnglish.Text)})
        w.BtnAdd.PerformClick()
        Assert.True(w.IsDisposed)
        ' The word is appended after 犬 at index 0, and the new-word form disposes of itself after
        ' adding.
        Assert.Equal({"猫", "ねこ", "cat"}, {DataK(1), DataH(1), DataE(1)})
    End Sub

    <Fact>
    Public Sub ChineseModeSkipsKanjidicAndFindsExamplesByTheGloss()
        ' Language=4 in the ini file selects Chinese, as the next assertion confirms.
        File.WriteAllLines(inifile, {"Language=4"})
        Dim s As frmSearch = OpenDictionary()
        Assert.Equal(myIlanguage.Chinese, mylanguage)
        Dim r() As String = Search(s, "子", s.BtnFullSearch)
        ' Without the kanjidic lookup, only the edict line remains.
        Assert.Equal({"** 子猫 [こねこ] /(n) kitten/"}, r)
        s.LstResults.SelectedIndex = 0
        Fire(s, "Timer1_Tick")
        Assert.Contains("子猫が好きです。", s.RtbAdvancedResults.Text)
        ' The example is still found, but no kanjidic entry such as "(103)" appears.
        Assert.DoesNotContain("(103)", s.RtbAdvancedResults.Text)
    End Sub
End Class
