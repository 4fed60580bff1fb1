''' <summary>
''' Reads and writes key=value settings files and edits in-memory strings of the form
''' key=value;key=value. Bare file names are searched in the user profile, the Windows folder
''' (c:\windows when systemroot is empty) and the current directory, in that order; a name
''' containing a backslash is used as given. Reads go through DoGetIniValue, which reports a missing
''' key as the text "null" so callers can try the next place and finally the default. Writes rebuild
''' the file through a .tmp copy. The string helpers reuse the item functions with ";" between pairs
''' and "=" inside each pair.
''' </summary>
Module NcoreGetIniValuemodule


    Public Enum IniType
        IniUser
        IniComputer
        IniGlobal
        iniSpecificFile
        iniDatabase

    End Enum

    Public Sub ncoreSetIniValue(ByVal itype As IniType, ByVal filen As String, ByVal keystr As String, ByVal newval As String)
        Dim filenm As String = ""
        Dim line2() As String
        Dim line As String

        Dim sr As IO.StreamReader
        Dim sw As IO.StreamWriter

        Select Case itype
            Case IniType.IniUser
                ' Appending "\" and collapsing "\\" gives one separator whether or not the folder
                ' already ends in a backslash.
                filenm = Replace(Environ("userprofile") & "\", "\\", "\") & filen
            Case IniType.IniComputer
                Dim winpath As String = ""

                Try
                    winpath = Environ("systemroot")
                Catch ex As Exception
                    NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue could not get enviroment variable," & ex.Message, 10)

                End Try
                If winpath = "" Then winpath = "c:\windows"
                filenm = Replace(winpath & "\", "\\", "\") & filen
            Case IniType.IniGlobal
                filenm = Replace(CurDir() & "\", "\\", "\") & filen
            Case IniType.iniSpecificFile
                filenm = filen
        End Select

        If System.IO.File.Exists(filenm) Then
            Dim keywordfound As Boolean = False
            Try
                sr = New IO.StreamReader(filenm)
            Catch ex As Exception

                NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could not open ini file -" & filen & "," & ex.Message, 10)
                Exit Sub
            End Try
            Try
                ' Lines are copied to filen.tmp so the original stays whole until the final swap.
                sw = New IO.StreamWriter(filenm & ".tmp", False)
            Catch ex As Exception
                NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could not open ini file for writing -" & filen & "," & ex.Message, 10)
                sr.Close()
                Exit Sub
            End Try

            Try
                While sr.Peek >= 0
                    line = sr.ReadLine

                    line2 = line.Split("=")

                    ' Lines whose first two characters are "//" are comments and copied unchanged;
                    ' the key is the text before the first "=", compared trimmed and
                    ' case-insensitively.
                    If Not Left(line2(0), 2) = "//" Then
                        If Trim(LCase(line2(0))) = Trim(LCase(keystr)) Then
                            ' Every matching line is replaced by keystr=newval in the caller's
                            ' spelling, or dropped when newval is empty.
                            If Not newval = "" Then
                                sw.WriteLine(keystr & "=" & newval)
                            End If
                            keywordfound = True
                        Else
                            sw.WriteLine(line)
                        End If
                    Else
                        sw.WriteLine(line)
                    End If
                End While
            Catch ex As Exception
                NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could not process ini file -" & filen & "," & ex.Message, 10)
                sr.Close()
                sr = Nothing
                sw.Close()
                sw = Nothing

                Exit Sub
            End Try
            ' An absent key is appended even when newval is empty, leaving "keystr=".
            If Not keywordfound = True Then sw.WriteLine(keystr & "=" & newval)
            sr.Close()
            sr = Nothing
            sw.Close()
            sw = Nothing
            Try
                ' The original is deleted first because File.Move does not overwrite an existing
                ' file.
                Kill(filenm)
                System.IO.File.Move(filenm & ".tmp", filenm)

            Catch ex As Exception
                NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could not overwrite ini file -" & filen & "," & ex.Message, 10)

            End Try
        Else
            Try
                ' A missing file is created holding just the one pair.
                sw = New IO.StreamWriter(filenm, False)
            Catch ex As Exception
                NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could not open ini file for writing -" & filen & "," & ex.Message, 10)
                Exit Sub

            End Try
            sw.WriteLine(keystr & "=" & newval)

            sw.Close()
        End If
        sw = Nothing
    End Sub

    Public Function NCoreGetIniValue(ByVal filen As String, ByVal keystr As String, ByVal def As String, Optional ByVal checkdb As Boolean = False) As String
        Dim ret As String
        Dim filen2 As String
        Dim winpath As String
        ' An empty name leaves the function returning Nothing rather than def.
        If filen = "" Then Exit Function
        If InStr(filen, "\") > 0 Then
            'contains path, search here only
            ret = DoGetIniValue(filen, keystr)
            ' The "null" marker means not found; a stored value of exactly "null" reads the same
            ' way and also falls back to def.
            If ret = "null" Then ret = def
        Else
            'search in the usual places (user dir, windows dir, current dir)
            winpath = ""
            Try
                winpath = Environ("systemroot")
            Catch ex As Exception
                NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue could not get enviroment variable," & ex.Message, 9)
            End Try
            If winpath = "" Then winpath = "c:\windows"
            ret = "null"
            ' Each later location is tried only while the value is still "null", so the first file
            ' holding the key wins even if later files also have it.
            If Not Environ("userprofile") = "" Then
                filen2 = Replace(Environ("userprofile") & "\", "\\", "\") & filen
                ret = DoGetIniValue(filen2, keystr)
            End If
            If ret = "null" Then
                filen2 = Replace(winpath & "\", "\\", "\") & filen
                ret = DoGetIniValue(filen2, keystr)
            End If
            If ret = "null" Then
                filen2 = Replace(CurDir() & "\", "\\", "\") & filen
                ret = DoGetIniValue(filen2, keystr)
            End If
            If ret = "null" Then ret = def
        End If
        Return ret
    End Function
    Private Function DoGetIniValue(ByVal filen As String, ByVal Keystr As String) As String
        Dim ret As String = "null"
        Dim line2() As String
        Dim line As String
        Dim sr As IO.StreamReader

        Try
            ' Dir returns "" for a missing file, which leaves ret at "null".
            If Not Dir(filen) = "" Then
                Try
                    sr = New IO.StreamReader(filen)
                Catch ex As Exception
                    NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could not open ini file -" & filen & "," & ex.Message, 9)
                    Return ret
                End Try
                Try
                    ' The whole file is read without stopping, so when a key appears twice the
                    ' last line wins; the value is the trimmed text between the first and second
                    ' "=", so "k=a=b" yields "a".
                    While sr.Peek >= 0
                        line = sr.ReadLine
                        line2 = line.Split("=")
                        If Not Left(line2(0), 2) = "//" Then
                            If Trim(LCase(line2(0))) = Trim(LCase(Keystr)) Then
                                ret = Trim(line2(1))
                            End If
                        End If

                    End While
                    sr.Close()
                Catch ex As Exception
                    NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could not process ini file -" & filen & "," & ex.Message, 9)
                    sr.Close()
                Finally
                    sr = Nothing
                End Try


            End If
        Catch ex As Exception
            NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue Could confirm existance of file -" & filen & "," & ex.Message, 9)

        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Uses the same search order as NCoreGetIniValue but only checks existence, returning the
    ''' first full path found or Nothing.
    ''' </summary>
    Public Function FindSettingFile(ByVal filen As String) As String
        Dim checkname As String
        Dim checkname2 As String
        Dim winpath As String
        Dim found As String
        winpath = ""
        Try
            winpath = Environ("systemroot")
        Catch ex As Exception
            NCoreLogfile.Logfile.NCoreLogfileMessage("IniValue could not get enviroment variable," & ex.Message, 9)
        End Try
        If winpath = "" Then winpath = "c:\windows"
        found = ""

        If Not Environ("userprofile") = "" Then
            checkname = Replace(Environ("userprofile") & "\", "\\", "\") & filen
            If Not Dir(checkname) = "" Then
                found = checkname
                Return found
            End If
        End If

        checkname = Replace(winpath & "\", "\\", "\") & filen
        If Not Dir(checkname) = "" Then
            found = checkname

        Else
            checkname = Replace(CurDir() & "\", "\\", "\") & filen
            If Not Dir(checkname) = "" Then
                found = checkname

            Else
                found = Nothing

            End If

        End If
        Return found
    End Function


    'Might want to move these to a different module
    Public Function getinistring(ByVal lin2 As String, ByVal var As String, Optional ByVal defaultval As String = "") As String
        Dim lin As String = lin2

        ' Prefixing ";" makes the key match only at the start or right after a separator, so "x"
        ' does not match inside "ax=1".
        If InStr(";" & LCase(lin), ";" & LCase(var) & "=") = 0 Then
            Return defaultval
        Else
            ' Turning "=" into ";" makes keys and values alternate as items: "x=1;b=2" becomes
            ' "x;1;b;2", and for var "b" pp is 2, so item 3, "2", is returned.
            lin = Replace(lin, "=", ";")

            ' pp counts the items before the key itself, which a value equal to var cannot match.
            Dim pp As Integer = NcoreCountItems(Left(lin, InStr(";" & LCase(lin2), ";" & LCase(var) & "=") - 1), ";")
            Return NCoreGetItem(lin, ";", pp + 1)

        End If
    End Function

    'Can accept a whole line, like fajfjdj;test=something;erw=vdds and change or add a value

    Public Function setinistring(ByVal lin2 As String, ByVal var As String, ByVal newval As String) As String
        Dim lin As String = lin2
        Dim tot As String = ""
        If InStr(";" & LCase(lin), ";" & LCase(var) & "=") = 0 Then
            ' An absent key is appended with a leading ";", so an empty line gives ";var=newval".
            tot = lin & ";" & var & "=" & newval
        Else
            ' iter is the separator count, so pos runs over all iter + 1 pairs and ";" is restored
            ' after every pair but the last. For "a=1;b=2", var "B" and newval "9" the result is
            ' "a=1;b=9", keeping the key's stored spelling.
            Dim iter As Integer = NcoreCountItems(lin, ";")
            For pos = 0 To iter
                Dim s As String = getinistrings(lin, pos)
                Dim tvar As String = NCoreGetItem(s, "=", 0)
                If LCase(tvar) = LCase(var) Then
                    s = tvar & "=" & newval
                End If
                If pos < iter Then s = s & ";"
                tot = tot & s
            Next
        End If
        Return tot
    End Function

    Public Function getinistringvar(ByVal lin2 As String, ByVal po As Integer) As String
        Return NCoreGetItem(getinistrings(lin2, po), "=", 0)
    End Function

    Public Function getinistringval(ByVal lin2 As String, ByVal po As Integer) As String
        ' This is item 1 after splitting at "=", so text after a second "=" is not included.
        Return NCoreGetItem(getinistrings(lin2, po), "=", 1)
    End Function

    Public Function getinistrings(ByVal lin2 As String, ByVal po As Integer) As String
        Dim lin As String = lin2
        Return NCoreGetItem(lin, ";", po)
    End Function

    Public Function countinistrings(ByVal lin As String) As Integer
        ' Returns the separator count, one less than the number of pairs in a non-empty string:
        ' "a=1;b=2" gives 1.
        Return NcoreCountItems(lin, ";")
    End Function

End Module
