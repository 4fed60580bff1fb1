''' <summary>
''' Splits a line into zero-based items at a one-character separator and counts, locates or extracts
''' them; one overload ignores separators inside quotes, parentheses or braces. The two counting
''' overloads differ: the two-argument one returns the number of separator characters, the
''' three-argument one the number of items, which is one more. The plain extractor checks its
''' position against the separator count before splitting, and the item locator derives its index
''' from that same count. replaceone and ncoregetbetween are separate substring helpers.
''' </summary>
Module NCoreGetItemModule

    Public Function NCoreGetItem(ByVal lin As String, ByVal ch As String, ByVal pos As Integer) As String
        Dim itemlist() As String
        Dim ret As String
        If lin Is Nothing Then Return ""
        If lin.Length > 0 Then
            Try
                ' A pos above the separator count returns "": "a;b;c" has 2 separators, so pos 2
                ' gives "c" and pos 3 gives "". A negative pos fails the array index and is logged
                ' at importance 9.
                If pos > NcoreCountItems(lin, ch) Then Return ""
                itemlist = lin.Split(ch)
                ret = itemlist(pos)
            Catch ex As Exception
                NCoreLogfile.Logfile.NCoreLogfileMessage("NCoreGetItem Panic," & ex.Message, 9)
                Return ""
            End Try
        Else
            Return ""
        End If
        Return ret
    End Function

    Public Function NCoreGetItem(ByVal lin As String, ByVal ch As String, ByVal pos As Integer, ByVal brackets As String) As String
        ' sp is a stack of open markers; a separator splits only while it is empty. Brackets inside
        ' quotes are plain text.
        Dim sp As String = ""
        Dim ret As String = ""
        Dim start As Integer = 0
        Dim n As Integer

        For n = 1 To Len(lin)
            Dim cur As String
            cur = Mid(lin, n, 1)

            ' Bracket and quote characters stay in the item text; only a top-level separator is
            ' dropped. For ("a(b,c),d", ",", 1, "(") the first comma comes while "(" is open, so
            ' item 0 is "a(b,c)" and "d" is returned after the loop.
            If cur = ch And sp = "" Then
                If start = pos Then Return ret
                ret = ""
                start = start + 1
            Else
                ret = ret & cur
            End If

            If cur = """" And InStr(brackets, """") > 0 Then
                If Right(sp, 1) = """" And Not sp = "" Then
                    sp = Left(sp, Len(sp) - 1)
                Else
                    sp = sp & """"
                End If
            ElseIf (cur = "(" Or cur = ")") And InStr(brackets, "(") > 0 And Right(sp, 1) <> """" Then
                If Right(sp, 1) = "(" And cur = ")" And Not sp = "" Then
                    sp = Left(sp, Len(sp) - 1)
                Else
                    sp = sp & "("
                End If
            ElseIf (cur = "{" Or cur = "}") And InStr(brackets, "{") > 0 And Right(sp, 1) <> """" Then
                If Right(sp, 1) = "{" And cur = "}" And Not sp = "" Then
                    sp = Left(sp, Len(sp) - 1)
                Else
                    sp = sp & "{"
                End If
            End If


        Next
        If start = pos Then
            Return ret
        ElseIf pos = -1 Then
            Return start
        Else
            Return ""
        End If
    End Function

    Public Function NcoreGetItemPos(ByVal lin As String, ByVal findme As String, ByVal ch As String) As Integer
        Dim lin3 As String
        Dim p As Integer
        If lin Is Nothing Then Exit Function

        If lin.Length > 0 Then
            ' Wrapping in separators lets the first and last items match the same ch & findme & ch
            ' pattern. For "a;b;c" and "b" the match is at 3, Left gives ";a;" with 2 separators,
            ' so the index is 1. A miss gives p 0, an empty prefix and -1.
            lin3 = ch & lin & ch
            p = InStr(lin3, ch & findme & ch)

            Return NcoreCountItems(Left(lin3, p), ch) - 1

        Else
            Return -1
        End If
    End Function

    Public Function NcoreCountItems(ByVal lin As String, ByVal ch As String, ByVal brackets As String) As Integer
        Dim siz As String = 0
        siz = NCoreGetItem(lin, ch, -1, brackets)
        ' An empty line has no separators and still counts as one item.
        Return siz + 1
    End Function

    Public Function NcoreCountItems(ByVal lin As String, ByVal ch As String) As Integer
        Dim siz As Integer = 0

        If lin Is Nothing Then Exit Function

        If lin.Length = 0 Then Return 0

        Try
            For n = 0 To lin.Length - 1
                Try
                    If lin(n) = ch Then
                        siz = siz + 1
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            Next

            Return siz
        Catch ex As Exception
            NCoreLogfile.Logfile.NCoreLogfileMessage("NCoreCountItems Panic," & ex.Message, 9)

        End Try
    End Function

    Public Function replaceone(ByVal ln As String, ByVal A As String, ByVal b As String) As String ' replace one instance of A with B
        Dim lin As String = ln
        Dim ret As String
        Dim pos As Integer
        Dim le As Integer = Len(A)
        If InStr(lin, A) > 0 Then
            pos = InStr(lin, A)
            ret = Left(lin, pos - 1)
            ret = ret + b

            ' The count passed is the number of characters after the match: "aXXb" with A "XX"
            ' gives pos 2 and 4 - (2 + 1) = 1.
            ret = ret + rightstr(lin, Len(lin) - (pos + (Len(A) - 1)))
            lin = ret
        End If
        Return lin
    End Function

    Public Function ncoregetbetween(ByVal lin As String, ByVal lf As String, ByVal rt As String) As String
        Dim istart, iend As Integer
        Dim r As String

        ' The right delimiter is searched from after the left one: ("x[ab]y","[","]") gives
        ' istart 3, iend 5 and "ab". A missing delimiter returns "".
        istart = InStr(lin, lf) + Len(lf)
        iend = InStr(istart, lin, rt)

        ' lf is tested on its own because a missing lf still gives istart Len(lf)+1, from which rt
        ' could be found.
        If InStr(lin, lf) = 0 Or iend = 0 Then
            r = ""
        Else
            r = Mid(lin, istart, iend - istart) ' returns string between
        End If
        Return r
    End Function


End Module
