Imports System.IO

Public Class CoreTests
    Inherits FormTest

    <Fact>
    Public Sub ItemsAreSplitCountedAndCut()
        ' Items count from 0; a Nothing string or an index past the end gives empty.
        Assert.Equal("b", NCoreGetItem("a\b\c", "\", 1))
        Assert.Equal("", NCoreGetItem("a\b", "\", 5))
        Assert.Equal("", NCoreGetItem(Nothing, "\", 0))
        ' Three items count as 2, not 3, and an empty string as 0.
        Assert.Equal(2, NcoreCountItems("a\b\c", "\"))
        Assert.Equal(0, NcoreCountItems("", "\"))
        ' Pulls the reading from a word-list line; without brackets the result is empty.
        Assert.Equal("ねこ", ncoregetbetween("猫 (ねこ) :: cat", "(", ")"))
        Assert.Equal("", ncoregetbetween("猫 :: cat", "(", ")"))
        ' A bracket inside quotes is text, not an opening.
        Assert.Equal({"""a)b""", "c"}, {NCoreGetItem("""a)b"",c", ",", 0, """("), NCoreGetItem("""a)b"",c", ",", 1, """(")})
    End Sub

    <Fact>
    Public Sub IniValuesAreReadAndWritten()
        ' Lookup ignores key case and spaces around =; the // line does not match.
        File.WriteAllLines(inifile, {"//Language=9", "LANGUAGE = 3", "Update=2000"})
        Assert.Equal("3", NCoreGetIniValue(inifile, "language", "1"))
        Assert.Equal("7", NCoreGetIniValue(inifile, "Missing", "7"))
        ' An empty value deletes the key's line; an unknown key is appended.
        ncoreSetIniValue(IniType.IniGlobal, inifile, "language", "2")
        ncoreSetIniValue(IniType.IniGlobal, inifile, "Update", "")
        ncoreSetIniValue(IniType.IniGlobal, inifile, "Position", "4")
        Assert.Equal({"//Language=9", "language=2", "Position=4"}, File.ReadAllLines(inifile))
    End Sub
End Class
