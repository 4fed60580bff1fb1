''' <summary>
''' Holds program-wide quiz state in parallel arrays indexed by item number. Also provides helpers
''' for random colours, guarded substrings and usage examples read from an EUC-JP file named
''' "examples". A caller sets threadans to an item index and then runs findeg. findeg calls
''' GetExample once to count matches and again to fetch one at random, caching the outcome in DataEg
''' and DataEgCount. It clears threadans when done, so each request is served once.
''' </summary>
Module mycode


    Public DataK(16384) As String
    Public DataH(16384) As String
    Public DataE(16384) As String
    Public DataEg(16384) As String
    ''' <summary>
    ''' Per-item example state written by findeg: 0 means not yet counted, -1 means no example was
    ''' found, and a positive value is the match count, which lets later calls skip the counting
    ''' scan.
    ''' </summary>
    Public DataEgCount(16384) As Integer
    Public DataScore(16384) As String
    Public Score As Integer = 0 '## keep track of the total score given by human marker. 
    Public questions As Integer = 0 '## total # of questions asked so far in current iteration. 
    Public WordFile As String
    Public answers As String

    Public qformx As Integer = -1
    Public qformy As Integer = -1

    Public retestbias As Integer = 2

    Public MaxData As Integer = -1
    Public fontscale As Single = 3
    Public quizlength As Integer = 2
    ''' <summary>
    ''' Item index handed to findeg; -1 means no request is pending.
    ''' </summary>
    Public threadans As Integer = -1
    Public flashing As Integer = 0
    Public nothreads As Integer = 0
    Public mysearch As Windows.Forms.Form = Nothing


    Public minprob As Integer = -999
    Public maxprob As Integer = 999
    Public mylanguage As Integer = 1
    ''' <summary>
    ''' Values of mylanguage beyond the Language menu's 1 Kanji, 2 Kana and 3 English.
    ''' </summary>
    Public Enum myIlanguage
        Chinese = 4
    End Enum

    Public inifile As String = "MouseFlash.ini"
    Public version As String = "V1.2"

    Public Function engtrim(ByVal lin) As String
        engtrim = Trim(NCoreGetItem(lin, "|", 0))
    End Function

    Public Sub findeg() 'multi-threaded function to find a random example
        Dim ta As String
        Dim tb As Integer
        If threadans = -1 Then Exit Sub
        ta = ""
        tb = DataEgCount(threadans)
        If tb = 0 Then
            ' Passing -1 as findnum makes GetExample scan the whole file and return the match
            ' count as text, for example "7", which Val turns into 7.
            tb = Val(GetExample(DataK(threadans), -1))
        End If
        If tb > 0 Then
            ' Int(Rnd()*tb)+1 always falls in 1..tb, so with tb = 7 it picks one of 1 to 7.
            ta = GetExample(DataK(threadans), Int(Rnd() * tb) + 1)
            DataEg(threadans) = Trim(Replace(Replace(ta, "\", ""), "eg:", ""))
            DataEgCount(threadans) = tb
        Else
            DataEgCount(threadans) = -1
        End If
        ' Resetting marks the request as served, so a repeated call exits at once.
        threadans = -1
    End Sub
    Sub domessagebox(ByVal lin)
        MsgBox(lin)
    End Sub

    Public Function rightstr(ByVal Lin As String, ByVal i As Integer)
        ' Non-positive lengths return an empty string rather than reaching Right, which throws on
        ' a negative length.
        If i < 1 Then
            rightstr = ""
        Else
            rightstr = Right(Lin, i)
        End If
    End Function

    Public Function leftstr(ByVal lin As String, ByVal i As Integer)
        If i < 1 Then
            leftstr = ""
        Else
            leftstr = Left(lin, i)
        End If
    End Function

    Public Sub colorlabel(ByVal labelx) 'it is the caller's responsibility to test if objects has a label.
        ' Int(Rnd()*6) yields 0 to 5, so exactly one case always applies; labelx is late-bound, so
        ' any object with a ForeColor property works.
        Select Case Int(Rnd() * 6) 'random color
            Case 0
                labelx.ForeColor = Color.Magenta
            Case 1
                labelx.ForeColor = Color.Yellow
            Case 2
                labelx.ForeColor = Color.Cyan
            Case 3
                labelx.ForeColor = Color.Red
            Case 4
                labelx.ForeColor = Color.Lime
            Case 5
                labelx.ForeColor = Color.DeepSkyBlue
        End Select
    End Sub
    Public Function randomcolor() As Color
        Select Case Int(Rnd() * 6) 'random color
            Case 0
                randomcolor = Color.FromArgb(255, 255, 64, 255)
            Case 1
                randomcolor = Color.Yellow
            Case 2
                randomcolor = Color.Cyan
            Case 3
                randomcolor = Color.FromArgb(255, 255, 64, 64)
            Case 4
                randomcolor = Color.Lime
            Case 5
                randomcolor = Color.DeepSkyBlue
        End Select

    End Function


    Public Function GetExample(ByVal find As String, Optional ByVal findnum As Integer = 1, Optional ByVal onlyexact As Boolean = False) As String
        Dim linelocal As String
        Dim lin As System.IO.StreamReader
        Dim foundcount As Integer
        Dim ta As String

        ' The empty result is what an empty find or a missing examples file returns.
        GetExample = ""

        linelocal = "examples"


        If find = "" Then
            GetExample = ""
        Else

            If Not System.IO.File.Exists(linelocal) Then Exit Function

            foundcount = 0
            ta = ""
            lin = New System.IO.StreamReader(linelocal, System.Text.Encoding.GetEncoding("EUC-JP"))
            While lin.EndOfStream = False And foundcount < 100 'search only  100 items
                linelocal = lin.ReadLine()
                ' Remembers the latest line starting with "A:", so a match on a following line
                ' reports that A: line.
                If leftstr(linelocal, 2) = "A:" Then ta = linelocal
                ' Without onlyexact, any lowercased line containing find matches; with onlyexact,
                ' only the remembered A: line is tested.
                If (InStr(LCase(linelocal), find) > 0 And Not onlyexact) Or (InStr(LCase(ta), find) > 0 And onlyexact) Then
                    ta = NCoreGetItem(Replace(Replace(ta, "A:", "eg:"), "\", ""), "#", 0)
                    ' Only the first match becomes the returned text; later matches only raise
                    ' foundcount.
                    If GetExample = "" Then GetExample = ta
                    foundcount = foundcount + 1

                    ' A findnum of -1 never equals the count, so count mode reads to the end or to
                    ' 100 matches.
                    If findnum = foundcount Then '' if we counted to certain example, just show it and exit the examples display.
                        lin.Close()
                        Exit Function
                    End If
                End If

            End While

            lin.Close()
            ' In count mode, the Integer foundcount is converted to the string result.
            If findnum < 0 Then '' if we are for scanning, just return how many examples are there.
                GetExample = foundcount
            Else
                ' A search that found nothing reports "No Example" instead of an empty string.
                If GetExample = "" Then GetExample = "No Example"
            End If
        End If

    End Function

End Module
