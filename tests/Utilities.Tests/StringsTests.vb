' Checks the Utilities.Strings helpers: in-place replacement with change and change0, nz defaults,
' attribute parsing from name=value text, and compression marked by a ZZ prefix.
Imports Utilities
Imports Xunit

Public Class StringsTests

    <Fact>
    Public Sub ChangeReplacesEveryCaseInsensitiveMatchAndReturnsTheLength()
        Dim s As String = "a-B-c-b"
        ' change replaces B and b alike, edits s in place and returns the new length: a-x-c-x has
        ' 7 characters.
        Assert.Equal(7, Strings.change(s, "b", "x"))
        Assert.Equal("a-x-c-x", s)
        ' A replacement holding the searched text does not loop.
        s = "a-b-c"
        Assert.Equal(7, Strings.change(s, "-", "--"))
        Assert.Equal("a--b--c", s)
    End Sub

    <Fact>
    Public Sub ChangeZeroLeavesQuotedTextAlone()
        Dim s As String = "a=1 'a=1' a=1"
        ' Only the a outside single quotes is replaced.
        Strings.change0(s, "a", "b")
        Assert.Equal("b=1 'a=1' b=1", s)
    End Sub

    <Fact>
    Public Sub NzGivesTheDefaultForNullAndEmptyOnly()
        Assert.Equal(0, Strings.nz(DBNull.Value, 0))
        Assert.Equal("x", Strings.nz(Nothing, "x"))
        Assert.Equal("x", Strings.nz("", "x"))
        ' Whitespace does not count as empty, so two spaces come back unchanged.
        Assert.Equal("  ", Strings.nz("  ", "x"))
        Assert.Equal(5, Strings.nz(5, 0))
    End Sub

    <Fact>
    Public Sub GetAttributevalueReadsQuotedOrDelimitedValues()
        ' Names match case-insensitively and spaces around = are allowed. A missing name gives the
        ' default, and the fourth argument sets the delimiter, here ;.
        Assert.Equal("9", Strings.GetAttributevalue("FontName=""Arial"" Size = ""9""", "Size"))
        Assert.Equal("Arial", Strings.GetAttributevalue("FontName=""Arial"" Size=""9""", "fontname"))
        Assert.Equal("none", Strings.GetAttributevalue("FontName=""Arial""", "Color", "none"))
        Assert.Equal("2", Strings.GetAttributevalue("a=1;b=2;c=3", "b", "", ";"))
    End Sub

    <Fact>
    Public Sub GetAttributevaluesListsEveryPair()
        Dim names(9) As String
        Dim values(9) As String
        Dim n As Integer
        ' The caller sizes both arrays, and n returns how many pairs were found, here 2.
        Strings.GetAttributevalues("x=""1"" y=""22""", names, values, n)
        Assert.Equal(2, n)
        Assert.Equal({"x", "y"}, names.Take(2).ToArray())
        Assert.Equal({"1", "22"}, values.Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub CompressedStringComesBackAndPlainTextPassesThrough()
        Dim text As String = New String("a"c, 500) & " æøå"
        Dim packed As String = Strings.CompressString(text)
        ' The ZZ prefix marks packed text. Input without it comes back unchanged, and packed text
        ' that cannot be unpacked returns an error message instead of throwing.
        Assert.StartsWith("ZZ", packed)
        Assert.True(packed.Length < text.Length)
        Assert.Equal(text, Strings.DeCompressString(packed))
        Assert.Equal("plain", Strings.DeCompressString("plain"))
        Assert.Equal("DeCompress String Error", Strings.DeCompressString("ZZ!!"))
    End Sub

End Class
