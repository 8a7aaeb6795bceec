Imports System.IO

''' <summary>
''' NL: the string helpers.
''' </summary>
Public Class NLTests

    <Fact>
    Public Sub BetweenAndSliceCutOutText()
        Assert.Equal("b", NL.Between("a[b]c[d]", "[", "]"))
        Assert.Equal("d", NL.Between("a[b]c[d]", "[", "]", 3))
        Assert.Equal("", NL.Between("a[b", "[", "]"))
        Assert.Equal("bcd", NL.Slice("abcdef", 1, 3))
        Assert.Equal("c", NL.Slice("abcdef", 2, 2))
        Assert.Equal("", NL.Slice("abcdef", 3, 2))
    End Sub

    <Fact>
    Public Sub TruncateAndEllipsizeShortenLongText()
        Assert.Equal("abc", NL.Truncate("abcdef", 3))
        Assert.Equal("abc..", NL.Truncate("abcdef", 3, ".."))
        Assert.Equal("ab", NL.Truncate("ab", 3, ".."))
        Assert.Equal("abc" & VDownloader.RuntimeStrings.GetString(26962), NL.Ellipsize("abcdef", 3))
        Assert.Equal("abc", NL.Ellipsize("abc", 3))
        Assert.Equal("", NL.Ellipsize(Nothing))
    End Sub

    <Fact>
    Public Sub JoinAndFilter()
        Assert.Equal("a-b-c", NL.JoinWith({"a", "b", "c"}, "-"))
        Assert.Equal("a, b", NL.Join({"a", "b", "c"}, ", ", 2))
        Assert.Equal("a", NL.Join({"a", "b"}, ", ", 1))
        Assert.Equal("", NL.Join(Nothing))
        Assert.Equal("12", NL.FilterChars("a1b2", {"1"c, "2"c}))
        Assert.Equal("x-y-", NL.ReplaceAll("x1y2", {"1", "2"}, "-"))
    End Sub

    <Fact>
    Public Sub IgnoreReplacesACodeRangeWithinPositions()
        Assert.Equal("abc   ", NL.Ignore("abc123", 48, 57))
        Assert.Equal("1xx456", NL.Ignore("123456", 48, 57, 1, 2, "x"c))
    End Sub

    <Fact>
    Public Sub SeparateAndWrapEveryN()
        Assert.Equal("ab-cd-ef", NL.Separate("abcdef", "-", 2))
        Assert.Equal("ab-cd-e", NL.Separate("abcde", "-", 2))
        Assert.Equal("-ab-cd-ef-", NL.Separate("abcdef", "-", 2, True, True))
        Assert.Equal("abc", NL.Separate("abc", "-", 4))
        Assert.Equal("[ab][cd][e]", NL.Wrap("abcde", "[", "]", 2))
        Assert.Equal("<abc>", NL.Wrap("abc", "<", ">", 0))
    End Sub

    <Fact>
    Public Sub OccurrencesAndNthIndex()
        Assert.Equal(3, NL.Occurrences("banana", "a"c))
        Assert.Equal(1, NL.Occurrences("banana", "a"c, 2))
        Assert.Equal(2, NL.Occurrences("banana", "a"c, -1, True))
        Assert.Equal(2, NL.Occurrences("xxx", "x"c, -1, True))
        Assert.Equal(2, NL.Occurrences("p,q,r,", ","c, -1, True))
        Assert.Equal(3, NL.IndexOfOccurrence("banana", "an", 2))
        Assert.Equal(-1, NL.IndexOfOccurrence("banana", "an", 3))
    End Sub

    <Fact>
    Public Sub ReaderLinesAndCharsAreCountedAndSought()
        Using reader As New StreamReader(New MemoryStream(Text.Encoding.ASCII.GetBytes("a" & vbLf & "bb" & vbLf & "ccc")))
            reader.BaseStream.Position = 2
            Assert.Equal(3L, NL.CountLines(reader))
            Assert.Equal(8L, NL.CountChars(reader))
            Assert.Equal(2L, reader.BaseStream.Position)
            NL.SeekLine(reader, 3)
            Assert.Equal("ccc", reader.ReadLine())
            NL.SeekChar(reader, 3)
            Assert.Equal(AscW("b"c), reader.Read())
        End Using
    End Sub

    <Fact>
    Public Sub FirstDifferenceOfTwoTexts()
        Assert.Equal(2, NL.FirstDifference("abc".ToCharArray(), "abd".ToCharArray(), "?"c, False, False))
        Assert.Equal(-1, NL.FirstDifference("ABC".ToCharArray(), "abc".ToCharArray(), "?"c, False, True))
        Assert.Equal(-1, NL.FirstDifference("a?c".ToCharArray(), "abc".ToCharArray(), "?"c, True, False))
        Assert.Equal(2, NL.FirstDifference("ab".ToCharArray(), "abc".ToCharArray(), "?"c, False, False))
    End Sub

    <Fact>
    Public Sub PercentEscapesAreUnescaped()
        Assert.Equal("a b*c", NL.UnescapePercent("a%20b%2Ac"))
        Assert.Equal("x%2", NL.UnescapePercent("x%2"))
    End Sub

    <Fact>
    Public Sub CaseConversionAndCapitals()
        Assert.Equal("AbC", NL.Conversion("aBc", ML.D))
        Assert.Equal("ABC", NL.Conversion("aBc", ML.B))
        Assert.Equal("abc", NL.Conversion("aBc", ML.C))
        Assert.Equal("A"c, NL.Conversion("a"c, ML.D))
        Assert.Equal("Hello w.", NL.Capitalize("hello w."))
        Assert.Equal("H", NL.Capitalize("h"))
    End Sub

    <Fact>
    Public Sub EnumDescriptionsFallBackToTheName()
        Assert.Equal("SHA2-256", NL.GetDescription(HashAlgorithmKind.SHA256))
        Assert.Equal("Batch File Manager", NL.GetDescription(MK.AB))
        Assert.Equal("D", NL.GetDescription(ML.D))
    End Sub

    <Fact>
    Public Sub RandomTextUsesOnlyTheAlphabet()
        Dim text As String = NL.RandomString(50, "xyz")
        Assert.Equal(50, text.Length)
        Assert.All(text, Sub(c) Assert.True("xyz".IndexOf(c) >= 0))
        Assert.Equal("", NL.RandomString(0))
    End Sub

    <Fact>
    Public Sub LookAlikeBitsRoundTrip()
        Dim cover As String = "pace <ox> apex cope expo pace apex"
        Dim encoded As String = NL.EncodeBits(cover, New Byte() {&HA5, &H3C}, NL.xNormalChars, NL.xCyrilicChars, "<"c, ">"c)
        Assert.NotEqual(cover, encoded)
        Assert.Equal("<ox>", encoded.Substring(5, 4))
        Assert.Equal(New Byte() {&HA5, &H3C}, NL.DecodeBits(encoded, 2, NL.xNormalChars, NL.xCyrilicChars, "<"c, ">"c))
    End Sub
End Class
