' Looks up a typed or clipboard term in dictionary text files that are read line by line as
' EUC-JP, lists the matching lines in LstResults, and fills RtbAdvancedResults with details for
' the selected line. The button handlers clear the list and call search, Nsearch, Esearch or
' ksearch, which add lines directly to the list. Selecting a line parses it through selectedtrans,
' writes a header, then runs Esearch2 and ksearch2 on worker threads or inline. Those two fill the
' shared Example and Kanji arrays and raise kanjidone and exampledone. Timer1 polls those flags
' and the clipboard, printing kanji before examples.
Imports System.Threading
Imports System.Text
Imports System.IO

Public Class frmSearch

    Private Thread1 As Thread
    ''' <summary>
    ''' Thread2 and Thread3 run Esearch2 and ksearch2. A new selection aborts any live pair first,
    ''' so an earlier selection's scan does not keep writing into the shared arrays.
    ''' </summary>
    Private Thread2 As Thread
    Private Thread3 As Thread

    ''' <summary>
    ''' Holds the last clipboard text seen, lowercased, trimmed and cut to 30 characters. Timer1
    ''' starts a search only when the clipboard differs from it.
    ''' </summary>
    Dim lastclip As String

    ''' <summary>
    ''' Only slots 1 to 30 are used. ExampleJ holds Japanese sentences kept in ascending length
    ''' order, and ExampleE holds the English at the same index.
    ''' </summary>
    Dim ExampleJ(30) As String
    Dim ExampleE(30) As String
    ''' <summary>
    ''' Indexed by the character position (1 to 5) in esearchfor. KanjiJ holds the kanji, Kanjik its
    ''' tokens that start above code 255, KanjiE the braced meanings, and KanjiN the rest of a token
    ''' starting with l or L.
    ''' </summary>
    Dim KanjiJ(30) As String
    Dim KanjiE(30) As String
    Dim Kanjik(30) As String
    Dim KanjiN(30) As String
    ''' <summary>
    ''' These are handshake flags between the scans and Timer1. The scans set the done flags when
    ''' their arrays are final, and Timer1 clears them after printing. kanjiprinted holds the
    ''' example block back until the kanji block has printed.
    ''' </summary>
    Dim kanjidone As Boolean
    Dim exampledone As Boolean
    Dim kanjiprinted As Boolean

    ''' <summary>
    ''' Thread entry points take no arguments, so the term and file for Esearch2 and ksearch2 are
    ''' placed here before those routines start.
    ''' </summary>
    Dim esearchfor As String
    Dim esearchfile As String

    ''' <summary>
    ''' Runs the quick subset search first and widens to the full files only when it finds few hits.
    ''' </summary>
    Private Sub BtnSmartSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSmartSearch.Click

        Dim numresults As Integer

        If TxtSearchFor.Text = "" Then Exit Sub

        colorme()

        LstResults.Items.Clear()

        numresults = search("edict_sub")

        ' numresults comes from edict_sub alone. If that file is missing, search returns 0, so
        ' edict and kanjidic are both searched. Lines already listed are skipped, so the two files
        ' do not duplicate entries.
        If numresults <= 10 Then search("edict")
        ' kanjidic is also searched for a single character above code 256, such as one kanji, even
        ' when edict_sub gave more than 10 hits.
        If numresults <= 10 Or (Len(Trim(TxtSearchFor.Text)) = 1 AndAlso AscW(Trim(TxtSearchFor.Text)) > 256) Then
            ksearch("kanjidic")
        End If

        If LstResults.Items.Count = 0 Then LstResults.Items.Add("No results")

        RtbAdvancedResults.Clear()
        ' The first result is selected from Timer3 after this handler returns. That selection
        ' fires LstResults_SelectedIndexChanged, which fills the detail pane.
        Timer3.Enabled = True

    End Sub

    ''' <summary>
    ''' Scans one dictionary file and adds each matching line to LstResults, marking strong matches
    ''' with "** ". It returns the number of matching lines, with at most 1000 counted.
    ''' </summary>
    Function search(ByVal filen As String) As Integer

        Dim trans As String
        Dim ccount As Integer
        Dim wordanalysis(3) As String


        Dim Str1, Str2, Str3 As String
        Dim threeterms As Boolean

        Dim a As System.IO.StreamReader
        Dim lookat As String
        Dim found As Boolean
        Dim strpos1, strpos2, strpos3 As Integer

        'search for the trans in the edict file, and display the possible list of

        If TxtSearchFor.Text = "" Then Exit Function
        If System.IO.File.Exists(filen) = False Then Exit Function

        trans = LCase(TxtSearchFor.Text)
        ccount = 0

        Str1 = "" : Str2 = "" : Str3 = ""

        Me.SuspendLayout()

        threeterms = False
        ' A query containing the ideographic comma is split into up to three pieces. Each
        ' non-empty piece must then occur in the line, in that order.
        If InStr(trans, "、") > 0 Then
            threeterms = True
            Str1 = NCoreGetItem(trans, "、", 0)
            Str2 = NCoreGetItem(trans, "、", 1)
            Str3 = NCoreGetItem(trans, "、", 2)
        End If

        ' The files are decoded as EUC-JP. A file in another encoding would decode to text in
        ' which Japanese queries are not found.
        a = New StreamReader(filen, System.Text.Encoding.GetEncoding("EUC-JP"))

        Do While a.EndOfStream <> True
            lookat = a.ReadLine

            found = False
            If threeterms Then
                found = True
                ' The line and the query are both lowercased, so case is ignored.
                strpos1 = InStr(LCase(lookat), Str1)
                strpos2 = InStr(LCase(lookat), Str2)
                strpos3 = InStr(LCase(lookat), Str3)
                ' Only first occurrences are compared. For example, with pieces "a" and "b", the
                ' line "xaxb" gives 2 then 4 and passes, while "bxa" gives 3 then 1 and fails.
                If strpos1 <= 0 And Str1 <> "" Then found = False
                If strpos2 <= strpos1 And Str2 <> "" Then found = False
                If strpos3 <= strpos2 And Str3 <> "" Then found = False
            Else
                If InStr(LCase(lookat), trans) > 0 Then found = True
            End If

            ' Once 1000 lines have been counted, further matches are neither listed nor counted,
            ' but the loop still reads to the end of the file.
            If found = True And ccount < 1000 Then

                ' A line counts as a strong match if the term appears as a bracketed reading,
                ' starts the line, or is a gloss right after a tag. For example, "dog" matches "犬
                ' [いぬ] /(n) dog/" through ") dog/". Only the bracket test uses the lowercased
                ' line.
                If InStr(LCase(lookat), "[" & trans & "]") > 0 Or leftstr(lookat, Len(trans)) = trans Or InStr(lookat, ") " & trans & "/") > 0 Then
                    ' The Contains check keeps a line from being added twice when a later search
                    ' meets it again.
                    If LstResults.Items.Contains("** " & lookat) = False Then LstResults.Items.Add("** " & lookat)
                Else
                    If LstResults.Items.Contains(lookat) = False Then LstResults.Items.Add(lookat)
                End If


                If ccount = 1000 Then
                    search = 1000 : Exit Function
                End If

                ccount = ccount + 1
            End If


        Loop
        a.Close()

        Me.ResumeLayout()
        search = ccount

    End Function

    ''' <summary>
    ''' Uses the same matching, ordering rules and "** " marking as search. Its hits go straight
    ''' into LstResults.
    ''' </summary>
    Function Nsearch(ByVal filen As String) As Integer

        Dim trans As String
        Dim ccount As Integer
        Dim wordanalysis(3) As String


        Dim Str1, Str2, Str3 As String
        Dim threeterms As Boolean

        Dim a As System.IO.StreamReader
        Dim lookat As String
        Dim found As Boolean
        Dim strpos1, strpos2, strpos3 As Integer

        'search for the trans in the edict file, and display the possible list of

        If TxtSearchFor.Text = "" Then Exit Function
        If System.IO.File.Exists(filen) = False Then Exit Function

        trans = LCase(TxtSearchFor.Text)
        ccount = 0

        Str1 = "" : Str2 = "" : Str3 = ""

        threeterms = False
        If InStr(trans, "、") > 0 Then
            threeterms = True
            Str1 = NCoreGetItem(trans, "、", 0)
            Str2 = NCoreGetItem(trans, "、", 1)
            Str3 = NCoreGetItem(trans, "、", 2)
        End If

        Me.SuspendLayout()

        a = New StreamReader(filen, System.Text.Encoding.GetEncoding("EUC-JP"))

        Do While a.EndOfStream <> True
            lookat = a.ReadLine

            found = False
            If threeterms Then
                found = True
                strpos1 = InStr(LCase(lookat), Str1)
                strpos2 = InStr(LCase(lookat), Str2)
                strpos3 = InStr(LCase(lookat), Str3)
                If strpos1 <= 0 And Str1 <> "" Then found = False
                If strpos2 <= strpos1 And Str2 <> "" Then found = False
                If strpos3 <= strpos2 And Str3 <> "" Then found = False
            Else
                If InStr(LCase(lookat), trans) > 0 Then found = True
            End If

            If found = True And ccount < 1000 Then

                If InStr(LCase(lookat), "[" & trans & "]") > 0 Or leftstr(lookat, Len(trans)) = trans Or InStr(lookat, ") " & trans & "/") > 0 Then
                    If LstResults.Items.Contains("** " & lookat) = False Then LstResults.Items.Add("** " & lookat)
                Else
                    If LstResults.Items.Contains(lookat) = False Then LstResults.Items.Add(lookat)
                End If


                If ccount = 1000 Then
                    Nsearch = 1000 : Exit Function
                End If
            End If


        Loop
        a.Close()

        Me.ResumeLayout()
        Nsearch = ccount

    End Function


    ''' <summary>
    ''' Scans the examples file and lists example sentences instead of the matching lines
    ''' themselves.
    ''' </summary>
    Function Esearch(ByVal filen As String) As Integer

        Dim trans As String
        Dim ccount As Integer
        Dim wordanalysis(3) As String


        Dim Str1, Str2, Str3 As String
        Dim threeterms As Boolean

        Dim a As System.IO.StreamReader
        Dim lookat As String
        Dim found As Boolean
        Dim strpos1, strpos2, strpos3 As Integer

        Dim kanjiline As String


        'search for the trans in the edict file, and display the possible list of

        If TxtSearchFor.Text = "" Then Exit Function
        If System.IO.File.Exists(filen) = False Then Exit Function

        trans = LCase(TxtSearchFor.Text)
        ccount = 0

        Str1 = "" : Str2 = "" : Str3 = ""

        threeterms = False
        If InStr(trans, "、") > 0 Then
            threeterms = True
            Str1 = NCoreGetItem(trans, "、", 0)
            Str2 = NCoreGetItem(trans, "、", 1)
            Str3 = NCoreGetItem(trans, "、", 2)
        End If

        Me.SuspendLayout()
        kanjiline = ""


        a = New StreamReader(filen, System.Text.Encoding.GetEncoding("EUC-JP"))

        Do While a.EndOfStream <> True
            lookat = a.ReadLine

            ' Each line starting with "A:" becomes the current sentence. A match on that line or
            ' any later line, up to the next "A:" line, reports that sentence.
            If leftstr(lookat, 2) = "A:" Then kanjiline = lookat


            found = False
            If threeterms Then
                found = True

                strpos1 = InStr(LCase(lookat), Str1)
                strpos2 = InStr(LCase(lookat), Str2)
                strpos3 = InStr(LCase(lookat), Str3)
                If strpos1 <= 0 And Str1 <> "" Then found = False
                If strpos2 <= strpos1 And Str2 <> "" Then found = False
                If strpos3 <= strpos2 And Str3 <> "" Then found = False
            Else
                If InStr(LCase(lookat), trans) > 0 Then found = True
            End If

            If found = True And ccount < 1000 Then

                ' "A:" is swapped for "#eg:". btnClipBoard_Click, btnShow_Click and BtnAdd_Click
                ' look for that marker to tell example lines from dictionary entries.
                kanjiline = Replace(kanjiline, "A:", "#eg:")

                ' The sentence gets "** " when it contains the lowercased term itself. A match
                ' found only on a following line gives an unmarked entry.
                If InStr(kanjiline, trans) > 0 Then
                    If LstResults.Items.Contains("** " & kanjiline) = False Then LstResults.Items.Add("** " & kanjiline)
                Else
                    If LstResults.Items.Contains(kanjiline) = False Then LstResults.Items.Add(kanjiline)
                End If

                If ccount = 1000 Then
                    Me.ResumeLayout()
                    Esearch = 1000 : Exit Function
                End If

                ccount = ccount + 1
            End If


        Loop
        a.Close()

        Me.ResumeLayout()
        Esearch = ccount

    End Function

    ''' <summary>
    ''' Worker routine that gathers the up to 30 shortest distinct example sentences containing
    ''' esearchfor into ExampleJ and ExampleE. It touches no controls and signals completion through
    ''' exampledone.
    ''' </summary>
    Sub Esearch2()

        Dim trans As String
        Dim filen As String
        Dim ccount As Integer
        Dim wordanalysis(3) As String
        Dim a As System.IO.StreamReader
        Dim lookat As String

        Dim kanjiline As String
        Dim addpos, advpos As Integer
        Dim jpart, epart As String

        '--------
        trans = esearchfor
        filen = esearchfile

        If trans = "" Then Exit Sub
        If System.IO.File.Exists(filen) = False Then Exit Sub

        exampledone = False
        ' The slots are cleared first, so sentences from a previous selection never mix with the
        ' new ones.
        For ccount = 1 To 30 : ExampleE(ccount) = "" : ExampleJ(ccount) = "" : Next

        ccount = 0

        kanjiline = ""

        a = New StreamReader(filen, System.Text.Encoding.GetEncoding("EUC-JP"))

        Do While a.EndOfStream <> True
            lookat = a.ReadLine
            If leftstr(lookat, 2) = "A:" Then kanjiline = lookat

            ' The match is tested on the remembered "A:" line. Lines that follow it, until the
            ' next "A:", retest the same sentence and are dropped as duplicates below.
            If InStr(LCase(kanjiline), trans) > 0 And ccount < 1000 Then

                kanjiline = Trim(Replace(kanjiline, "A:", ""))
                addpos = -1
                ccount = ccount + 1

                ' The Japanese sentence is the text before the first tab, and the English is the
                ' item after it.
                jpart = NCoreGetItem(kanjiline, vbTab, 0)

                ' Picks the first slot that is empty or holds a longer sentence. An equal sentence
                ' in any of the 30 slots sets -10, which cancels the insert. For example, with
                ' lengths 5 and 9 stored, a new sentence of length 7 goes to slot 2 and the 9
                ' moves to slot 3.
                For advpos = 1 To 30
                    If jpart = ExampleJ(advpos) Then addpos = -10
                    If addpos = -1 And (ExampleJ(advpos) = "" Or Len(ExampleJ(advpos)) > Len(jpart)) Then
                        addpos = advpos
                    End If
                Next

                ' addpos stays -1 when all 30 slots hold sentences no longer than the new one, so
                ' the new sentence is dropped.
                If addpos >= 0 Then
                    If ExampleJ(addpos) <> "" And addpos < 30 Then
                        ' Every entry from addpos on moves down one slot; the entry in slot 30
                        ' drops off the end. In slot 30 itself the new sentence overwrites it.
                        For advpos = 29 To addpos Step -1
                            ExampleJ(advpos + 1) = ExampleJ(advpos)
                            ExampleE(advpos + 1) = ExampleE(advpos)
                        Next
                    End If

                    ExampleJ(addpos) = NCoreGetItem(kanjiline, vbTab, 0)
                    ExampleE(addpos) = NCoreGetItem(kanjiline, vbTab, 1)
                End If

                ' After 1000 matching lines the scan stops early. It still raises exampledone so
                ' Timer1 prints what was gathered.
                If ccount = 1000 Then
                    exampledone = True
                    a.Close()
                    Exit Sub
                End If

            End If


        Loop
        a.Close()

        exampledone = True

    End Sub

    ''' <summary>
    ''' Worker routine that looks up each of the first five characters of esearchfor in kanjidic and
    ''' stores that character's entry in the Kanji arrays at the character's position.
    ''' </summary>
    Sub ksearch2()

        Dim trans As String
        Dim ccount As Integer
        Dim wordanalysis(3) As String


        Dim Str1, Str2, Str3 As String
        Dim threeterms As Boolean

        Dim a As System.IO.StreamReader
        Dim lookat As String
        Dim found As Boolean
        Dim pp, plen As Integer

        Dim rline, kanadef, kanjird, kanjist, nkan, stre, strn As String
        Dim varnp As Integer


        ' In Chinese mode there is no kanji lookup. Marking the scan done at once lets Timer1 set
        ' kanjiprinted, and the examples can then print.
        If mylanguage = myIlanguage.Chinese Then
            kanjidone = True
            Exit Sub
        End If

        ' Both flags are reset before scanning, so Timer1 prints neither block until this scan
        ' finishes.
        kanjidone = False
        kanjiprinted = False

        For ccount = 1 To 30
            KanjiE(ccount) = ""
            KanjiJ(ccount) = ""
            Kanjik(ccount) = ""
            KanjiN(ccount) = ""
        Next

        'search for the trans in the edict file, and display the possible list of

        If TxtSearchFor.Text = "" Then Exit Sub
        If System.IO.File.Exists("kanjidic") = False Then Exit Sub

        trans = TxtSearchFor.Text
        ccount = 0


        a = New StreamReader("kanjidic", System.Text.Encoding.GetEncoding("EUC-JP"))

        Do While a.EndOfStream <> True
            lookat = a.ReadLine

            ' For example, a term of length 8 looks up characters 1 to 5. Each character is tested
            ' against every line of the file.
            plen = Len(esearchfor) : If plen > 5 Then plen = 5
            For pp = 1 To plen
                trans = esearchfor.Substring(pp - 1, 1)

                If InStr(LCase(lookat), trans) > 0 And ccount < 1000 Then

                    ' Keeps the text after the first "{" and turns the braces into separators. For
                    ' example, "water} {river}" becomes "water / river".
                    rline = rightstr(lookat, Len(lookat) - InStr(lookat, "{"))
                    rline = Replace(rline, "{", " / ")
                    rline = Replace(rline, "}", "")
                    rline = Replace(rline, "  ", " ")
                    ' The first space-separated token of a kanjidic line is taken as the kanji
                    ' itself.
                    kanjird = Trim(NCoreGetItem(lookat, " ", 0))
                    kanjist = kanjird
                    nkan = ""
                    stre = ""

                    ' Tokens starting above code 255 collect into stre. Other tokens without a
                    ' brace collect into nkan, which is searched below for the l-prefixed value.
                    For varnp = 1 To NcoreCountItems(lookat, " ")
                        strn = NCoreGetItem(lookat, " ", varnp)
                        If strn <> "" Then
                            If AscW(mycode.leftstr(strn, 1)) > 255 Then
                                stre = stre & strn & " "
                            ElseIf InStr(strn, "{") = False Then
                                nkan = nkan & strn & " "
                            End If
                        End If

                    Next

                    If mylanguage < 3 Then kanjird = kanjird & " [" & Trim(stre) & "] "
                    kanjird = kanjird & Trim(rline)


                    ' trans is a single character here, so in practice the line that begins with
                    ' that character supplies the entry.
                    If (InStr(LCase(kanjird), "[" & trans & "]") > 0 _
                    Or leftstr(lookat, Len(trans)) = trans _
                    Or InStr(lookat, "{" & trans & "}") > 0) Then


                        ' A later line that also passes the test overwrites the same slot.
                        KanjiJ(pp) = kanjist
                        Kanjik(pp) = stre
                        KanjiE(pp) = rline


                        ' Only the token starting with l or L is kept, with its first letter
                        ' removed.
                        For varnp = 0 To NcoreCountItems(nkan, " ")
                            kanadef = NCoreGetItem(nkan, " ", varnp)
                            strn = mycode.leftstr(kanadef, 1)
                            If LCase(strn) = "l" Then
                                KanjiN(pp) = rightstr(kanadef, Len(kanadef) - 1)
                            End If
                        Next

                    End If

                    If ccount = 1000 Then
                        kanjidone = True
                    End If

                End If
            Next

        Loop
        a.Close()

        ' Raised only after the whole file is read, so Timer1 never prints half-filled arrays.
        kanjidone = True

    End Sub

    ''' <summary>
    ''' Lists each kanjidic line containing the lowercased query, reformatted for display, and marks
    ''' strong matches with "* ".
    ''' </summary>
    Function ksearch(ByVal filen As String) As Integer

        Dim trans As String
        Dim ccount As Integer
        Dim wordanalysis(3) As String


        Dim Str1, Str2, Str3 As String
        Dim threeterms As Boolean

        Dim a As System.IO.StreamReader
        Dim lookat As String
        Dim found As Boolean

        Dim rline, kanjird, kanadef, kanjist, kanjik, nkan, strn As String
        Dim varnp As Integer

        If mylanguage = myIlanguage.Chinese Then Exit Function

        'search for the trans in the edict file, and display the possible list of

        If TxtSearchFor.Text = "" Then Exit Function
        If System.IO.File.Exists(filen) = False Then Exit Function

        trans = LCase(TxtSearchFor.Text)
        ccount = 0

        Me.SuspendLayout()

        a = New StreamReader(filen, System.Text.Encoding.GetEncoding("EUC-JP"))

        Do While a.EndOfStream <> True
            lookat = a.ReadLine

            If InStr(LCase(lookat), trans) > 0 And ccount < 1000 Then

                rline = rightstr(lookat, Len(lookat) - InStr(lookat, "{"))
                rline = Replace(rline, "{", " / ")
                rline = Replace(rline, "}", "")
                rline = Replace(rline, "  ", " ")
                kanjird = Trim(NCoreGetItem(lookat, " ", 0))
                kanjik = ""
                nkan = ""

                For varnp = 1 To NcoreCountItems(lookat, " ")
                    strn = NCoreGetItem(lookat, " ", varnp)
                    If strn <> "" Then
                        If AscW(mycode.leftstr(strn, 1)) > 255 Then
                            kanjik = kanjik & strn & " "
                        ElseIf InStr(strn, "{") = False Then
                            nkan = nkan & strn & " "
                        End If
                    End If

                Next


                ' The layout is kanji [readings] / (Kanji) meanings ~ other tokens. selectedtrans
                ' splits kana from English at the first "/" and drops everything up to the ")".
                ' BtnAdd_Click then cuts off the trailing tokens at "~".
                kanjird = kanjird & " [" & Trim(kanjik) & "] / (Kanji) " & Trim(rline) & " ~ " & Trim(nkan)


                ' This is the same three-way strong-match test that ksearch2 uses, here applied to
                ' the whole query.
                If (InStr(LCase(kanjird), "[" & trans & "]") > 0 _
                Or leftstr(lookat, Len(trans)) = trans _
                Or InStr(lookat, "{" & trans & "}") > 0) Then

                    If LstResults.Items.Contains("* " & kanjird) = False Then LstResults.Items.Add("* " & kanjird)

                Else
                    If LstResults.Items.Contains(kanjird) = False Then LstResults.Items.Add(kanjird)
                End If

                If ccount = 1000 Then
                    ksearch = 1000 : Exit Function
                End If
            End If
        Loop
        a.Close()

        Me.ResumeLayout()
        ksearch = ccount

    End Function


    ''' <summary>
    ''' Clears the shared mysearch reference that points at this form.
    ''' </summary>
    Private Sub frmSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mysearch = Nothing
    End Sub

    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.BringToFront()

        If mylanguage = myIlanguage.Chinese Then TxtSearchFor.ImeMode = Windows.Forms.ImeMode.Alpha

        colorme()

        Dim currenttext As String

        ' The current clipboard text is recorded, so Timer1 does not treat text already on the
        ' clipboard as new.
        currenttext = leftstr(LTrim(RTrim(LCase(My.Computer.Clipboard.GetText))), 30)

        lastclip = currenttext

        ' Switching TopMost on and then off brings the window to the front without leaving it
        ' always on top.
        TopMost = True
        TopMost = False

    End Sub

    Private Sub TxtSearchFor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSearchFor.KeyDown
        ' Enter runs the same smart search as the button.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            BtnSmartSearch_Click(sender, e)
        End If
    End Sub

    Private Sub TxtSearchFor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Passes each of these controls to colorlabel. The search handlers call it before each search.
    ''' </summary>
    Sub colorme()
        colorlabel(BtnEgSearch)
        colorlabel(BtnSmartSearch)
        colorlabel(BtnFullSearch)
        colorlabel(Label1)
        colorlabel(LstResults)
        colorlabel(BtnAdd)
        colorlabel(btnOnTop)
        colorlabel(BtnNameSearch)
    End Sub

    ''' <summary>
    ''' Skips the edict_sub subset and searches the full edict and kanjidic directly. Timer3 is not
    ''' started, so no line is auto-selected.
    ''' </summary>
    Private Sub BtnFullSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFullSearch.Click

        If TxtSearchFor.Text = "" Then Exit Sub

        LstResults.Items.Clear()
        search("edict")  'full search
        ksearch("kanjidic")

        RtbAdvancedResults.Clear()

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim currenttext As String
        Dim counteg As Integer
        Dim countV As Integer

        ' The timer is stopped while the tick runs a synchronous search and prints, then restarted
        ' at the end, so ticks do not overlap.
        Timer1.Enabled = False

        currenttext = leftstr(LTrim(RTrim(LCase(My.Computer.Clipboard.GetText))), 30)

        If lastclip <> currenttext Then
            ' Only clipboard text of 1 to 23 characters is searched. Longer text is treated as not
            ' a lookup term.
            If Len(currenttext) < 24 And Len(currenttext) > 0 Then
                TxtSearchFor.Text = currenttext
                LstResults.Items.Clear()
                BtnSmartSearch_Click(sender, e)
            End If

        End If

        ' This is updated even when no search ran, so the same long clipboard text is not
        ' rechecked on every tick.
        lastclip = currenttext

        If kanjidone = True Then
            kanjidone = False
            kanjiprinted = True

            For counteg = 1 To 30
                If KanjiJ(counteg) <> "" Then
                    RtbAdvancedResults.SelectionColor = Color.Lime : RtbAdvancedResults.SelectedText = KanjiJ(counteg)
                    ' The reading, readings and meanings are truncated to 8, 32 and 48 characters
                    ' to keep each entry to two lines.
                    RtbAdvancedResults.SelectionColor = Color.Magenta : RtbAdvancedResults.SelectedText = " (" + leftstr(KanjiN(counteg), 8) + ")"
                    RtbAdvancedResults.SelectionColor = Color.Red : RtbAdvancedResults.SelectedText = " - " + leftstr(Kanjik(counteg), 32) + Chr(13) + Chr(10)
                    RtbAdvancedResults.SelectionColor = Color.Yellow : RtbAdvancedResults.SelectedText = "   " + leftstr(KanjiE(counteg), 48) + Chr(13) + Chr(10)
                End If
            Next


        End If

        ' Examples wait for kanjiprinted, so the kanji block always comes before them in the pane.
        If exampledone = True And kanjiprinted = True Then
            exampledone = False

            RtbAdvancedResults.SelectionColor = Color.Red : RtbAdvancedResults.SelectedText = Chr(13) & Chr(10)

            For countV = 1 To 30
                If ExampleJ(countV) <> "" Then

                    If InStr(ExampleJ(countV), esearchfor) = 0 Then
                        RtbAdvancedResults.SelectionColor = Color.Lime : RtbAdvancedResults.SelectedText = ExampleJ(countV) + Chr(13) + Chr(10)
                    Else
                        ' The sentence is split around the first occurrence of the term to color
                        ' it red. For "ABxCD" with term "x", InStr gives 3, the left part is "AB",
                        ' and the right part has length 5-(3+0)=2, giving "CD".
                        RtbAdvancedResults.SelectionColor = Color.Lime : RtbAdvancedResults.SelectedText = leftstr(ExampleJ(countV), InStr(ExampleJ(countV), esearchfor) - 1)
                        RtbAdvancedResults.SelectionColor = Color.Red : RtbAdvancedResults.SelectedText = esearchfor
                        RtbAdvancedResults.SelectionColor = Color.Lime : RtbAdvancedResults.SelectedText = rightstr(ExampleJ(countV), Len(ExampleJ(countV)) - (InStr(ExampleJ(countV), esearchfor) + (Len(esearchfor) - 1))) + Chr(13) + Chr(10)
                    End If

                    ' Appending "#" guarantees a hit, so a translation with no "#" prints whole.
                    ' Otherwise only the text before the first "#" is printed.
                    RtbAdvancedResults.SelectionColor = Color.DeepSkyBlue : RtbAdvancedResults.SelectedText = "   " + leftstr(ExampleE(countV), InStr(ExampleE(countV) + "#", "#") - 1) + Chr(13) + Chr(10) + Chr(13) + Chr(10)

                End If
            Next

        End If

        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Parses the selected list line into kanji, kana and English through the ByRef arguments. It
    ''' returns "kanji (kana) :: english", or an empty string when nothing is selected.
    ''' </summary>
    Private Function selectedtrans(ByRef kanji As String, ByRef kana As String, ByRef eng As String) As String

        eng = "" : kana = "" : kanji = ""

        If LstResults.SelectedIndex < 0 Then
            selectedtrans = ""
        Else
            selectedtrans = LstResults.SelectedItem.ToString
            selectedtrans = Replace(selectedtrans, "** ", "")
            selectedtrans = Replace(selectedtrans, "* ", "")

            ' Kana is taken from before the first "/", and English from that "/" onward. For
            ' example, "犬 [いぬ] /(n) dog/(P)/" gives English "/(n) dog/(P)/", which trims to
            ' "dog/(P)/" and then "dog".
            kana = leftstr(selectedtrans, InStr(selectedtrans, "/", CompareMethod.Binary) - 1)
            eng = rightstr(selectedtrans, Len(selectedtrans) - InStr(selectedtrans, "/", CompareMethod.Binary) + 1)

            If InStr(eng, ")") > 0 Then eng = rightstr(eng, Len(eng) - (InStr(eng, ")") + 1))

            eng = Replace(eng, "(1)", "")
            eng = Replace(eng, "(2)", "")

            eng = Replace(eng, "(P)/", "")

            eng = Replace(eng, "(pol)", "")
            eng = Replace(eng, "(uk)", "")

            eng = Replace(eng, "(arch)", "")

            eng = Replace(eng, "(col)", "")
            eng = Replace(eng, "(n)", "")

            If rightstr(eng, 1) = "/" Then eng = leftstr(eng, Len(eng) - 1)
            eng = Replace(eng, "/", " | ")
            eng = Replace(eng, "  ", " ")

            ' With a bracket, the text before it is the kanji and the bracketed part is the kana.
            ' Without one, the same text fills both.
            If InStr(kana, "[") > 0 Then
                kanji = NCoreGetItem(kana, "[", 0)
                kana = Replace(NCoreGetItem(kana, "[", 1), "]", "")
            Else
                kanji = kana
            End If

            eng = Trim(eng)
            kanji = Trim(kanji)
            kana = Trim(kana)

            selectedtrans = kanji & " (" & kana & ") :: " & eng

        End If


    End Function

    ''' <summary>
    ''' Example lines are copied as they are. Dictionary entries are copied in their formatted form,
    ''' and lastclip is then synced so Timer1 does not search the form's own copy.
    ''' </summary>
    Private Sub btnClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim clipnow As String
        Dim kara, kanna, engl As String

        If LstResults.SelectedIndex < 0 Then Exit Sub

        If InStr(LstResults.SelectedItem.ToString, "#eg:") > 0 Then
            My.Computer.Clipboard.SetText(LstResults.SelectedItem.ToString)
        Else
            kara = "" : kanna = "" : engl = ""
            My.Computer.Clipboard.SetText(selectedtrans(kara, kanna, engl))

            clipnow = leftstr(LTrim(RTrim(LCase(My.Computer.Clipboard.GetText))), 30)
            lastclip = clipnow

        End If

    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim kara, kanna, engl As String

        If LstResults.SelectedIndex < 0 Then Exit Sub

        ' Example lines are shown raw because selectedtrans expects the "/"-separated dictionary
        ' layout.
        If InStr(LstResults.SelectedItem.ToString, "#eg:") > 0 Then
            MsgBox(LstResults.SelectedItem.ToString)
        Else
            kara = "" : kanna = "" : engl = ""
            selectedtrans(kara, kanna, engl)

            MsgBox("e:" & Trim(engl) & Chr(13) & Chr(10) & "Kan:" & Trim(kara) & Chr(13) & Chr(10) & "kan:" & Trim(kanna))

        End If

    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim kara, kanna, engl As String
        Dim newlstword As frmNewWord
        Dim combined As String

        If LstResults.SelectedIndex < 0 Then Exit Sub

        If InStr(LstResults.SelectedItem.ToString, "#eg:") > 0 Then Exit Sub

        kara = "" : kanna = "" : engl = ""
        ' selectedtrans fills kara, kanna and engl. Its returned text is not passed on.
        combined = selectedtrans(kara, kanna, engl)

        ' Cuts off the "~" tail that ksearch appends, so only the meanings reach frmNewWord.
        engl = NCoreGetItem(engl, "~", 0)
        newlstword = New frmNewWord(engl, kara, kanna, True)
        newlstword.Show()

    End Sub

    Private Sub btnOnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnTop.Click

        ' The button text names the mode that the next click switches to.
        If btnOnTop.Text = "Normal" Then
            btnOnTop.Text = "Always On Top"

            TopMost = False
        Else

            btnOnTop.Text = "Normal"
            TopMost = True
        End If

    End Sub

    Private Sub BtnEgSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEgSearch.Click
        Dim numresults As Integer

        If TxtSearchFor.Text = "" Then Exit Sub
        colorme()

        LstResults.Items.Clear()
        ' The count is returned but not shown. The list stays empty when nothing matches.
        numresults = Esearch("examples")

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' One-shot timer: it disables itself, then puts focus on the search box.
        Timer2.Enabled = False

        Me.Focus()
        TxtSearchFor.Focus()
    End Sub

    Private Sub BtnNameSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNameSearch.Click

        If TxtSearchFor.Text = "" Then Exit Sub
        colorme()

        LstResults.Items.Clear()
        ' Uses Nsearch on the file at this fixed path.
        Nsearch("c:\enamdict")

    End Sub

    ''' <summary>
    ''' Refreshes the detail pane for the new selection and starts the example and kanji scans for
    ''' it.
    ''' </summary>
    Private Sub LstResults_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstResults.SelectedIndexChanged

        Dim kara, kanna, engl As String

        If Thread2 IsNot Nothing Then
            ' Any exception from checking or aborting the old thread is ignored, so the new
            ' selection still proceeds.
            Try
                If Thread2.IsAlive() = True Then Thread2.Abort()
            Catch ex As Exception

            End Try
        End If
        If Thread3 IsNot Nothing Then
            Try
                If Thread3.IsAlive() = True Then Thread3.Abort()
            Catch ex As Exception

            End Try
        End If

        kara = "" : kanna = "" : engl = ""
        selectedtrans(kara, kanna, engl)


        RtbAdvancedResults.Clear()

        RtbAdvancedResults.SelectionColor = Color.Cyan : RtbAdvancedResults.SelectedText = Trim(kara)
        RtbAdvancedResults.SelectionColor = Color.Magenta : RtbAdvancedResults.SelectedText = "  -  " + Trim(kanna) + Chr(13) + Chr(10)
        RtbAdvancedResults.SelectionColor = Color.Yellow : RtbAdvancedResults.SelectedText = Trim(engl) + Chr(13) + Chr(10) + Chr(13) + Chr(10)

        esearchfile = "examples"


        ' In Chinese mode the example term comes from the English text, passed through engtrim,
        ' cut at the first "(" and lowercased. Otherwise the kanji is used.
        If mylanguage = myIlanguage.Chinese Then
            esearchfor = engtrim(engl)
            esearchfor = LCase(Trim(NCoreGetItem(esearchfor, "(", 0)))

        Else

            esearchfor = Trim(kara)

        End If


        ' With nothreads set, both scans run inline on the UI thread, examples first. Timer1 still
        ' prints them in kanji-then-examples order.
        If nothreads = False Then
            Thread2 = New Thread(AddressOf Esearch2)
            Thread2.Start()

            Thread3 = New Thread(AddressOf ksearch2)
            Thread3.Start()
        Else
            Esearch2()
            ksearch2()
        End If


    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Disables itself so the first line is selected only once per smart search.
        Timer3.Enabled = False

        If LstResults.Items.Count > 0 Then LstResults.SelectedIndex = 0
    End Sub
End Class
