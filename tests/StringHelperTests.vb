Imports System.IO

''' <summary>
''' StringHelper: the string helpers.
''' </summary>
Public Class StringHelperTests

    <Fact>
    Public Sub BetweenAndSliceCutOutText()
        ' Between takes the text from the first start marker to the next end marker; start index 3
        ' skips past "[b]" and gives "d"; with no end marker the result is "".
        Assert.Equal("b", StringHelper.Between("a[b]c[d]", "[", "]"))
        Assert.Equal("d", StringHelper.Between("a[b]c[d]", "[", "]", 3))
        Assert.Equal("", StringHelper.Between("a[b", "[", "]"))
        ' Slice uses inclusive start and end indices: 1..3 of "abcdef" is "bcd", 2..2 is "c", and
        ' an end before the start gives "".
        Assert.Equal("bcd", StringHelper.Slice("abcdef", 1, 3))
        Assert.Equal("c", StringHelper.Slice("abcdef", 2, 2))
        Assert.Equal("", StringHelper.Slice("abcdef", 3, 2))
    End Sub

    <Fact>
    Public Sub TruncateAndEllipsizeShortenLongText()
        ' Truncate keeps the first 3 characters and appends the suffix only when something was
        ' cut, so "ab" comes back as it was.
        Assert.Equal("abc", StringHelper.Truncate("abcdef", 3))
        Assert.Equal("abc..", StringHelper.Truncate("abcdef", 3, ".."))
        Assert.Equal("ab", StringHelper.Truncate("ab", 3, ".."))
        ' Ellipsize appends a RuntimeStrings text after the cut, leaves text at the limit
        ' unchanged, and turns Nothing into "".
        Assert.Equal("abc" & VDownloader.RuntimeStrings.GetString(26962), StringHelper.Ellipsize("abcdef", 3))
        Assert.Equal("abc", StringHelper.Ellipsize("abc", 3))
        Assert.Equal("", StringHelper.Ellipsize(Nothing))
    End Sub

    <Fact>
    Public Sub JoinAndFilter()
        Assert.Equal("a-b-c", StringHelper.JoinWith({"a", "b", "c"}, "-"))
        ' The third argument limits how many items are joined: 2 gives "a, b" and 1 gives "a";
        ' Nothing gives "".
        Assert.Equal("a, b", StringHelper.Join({"a", "b", "c"}, ", ", 2))
        Assert.Equal("a", StringHelper.Join({"a", "b"}, ", ", 1))
        Assert.Equal("", StringHelper.Join(Nothing))
        ' FilterChars keeps only the listed characters, and ReplaceAll swaps each listed substring
        ' for the replacement.
        Assert.Equal("12", StringHelper.FilterChars("a1b2", {"1"c, "2"c}))
        Assert.Equal("x-y-", StringHelper.ReplaceAll("x1y2", {"1", "2"}, "-"))
    End Sub

    <Fact>
    Public Sub IgnoreReplacesACodeRangeWithinPositions()
        ' Codes 48–57, the digits, are replaced by spaces by default; the arguments 1 and 2
        ' confine the change to indices 1 and 2, which get 'x' instead.
        Assert.Equal("abc   ", StringHelper.Ignore("abc123", 48, 57))
        Assert.Equal("1xx456", StringHelper.Ignore("123456", 48, 57, 1, 2, "x"c))
    End Sub

    <Fact>
    Public Sub SeparateAndWrapEveryN()
        ' Separate inserts the separator after every 2 characters but not at the end, and a short
        ' last group ("e") is kept; the two True flags add it before the first and after the last
        ' group; a group size above the length leaves the text unchanged.
        Assert.Equal("ab-cd-ef", StringHelper.Separate("abcdef", "-", 2))
        Assert.Equal("ab-cd-e", StringHelper.Separate("abcde", "-", 2))
        Assert.Equal("-ab-cd-ef-", StringHelper.Separate("abcdef", "-", 2, True, True))
        Assert.Equal("abc", StringHelper.Separate("abc", "-", 4))
        ' Wrap encloses each group of n characters in the pair, and n = 0 encloses the whole text
        ' once.
        Assert.Equal("[ab][cd][e]", StringHelper.Wrap("abcde", "[", "]", 2))
        Assert.Equal("<abc>", StringHelper.Wrap("abc", "<", ">", 0))
    End Sub

    <Fact>
    Public Sub OccurrencesAndNthIndex()
        ' All 3 a's in "banana" are counted; with 2 as the third argument the count is 1, and with
        ' True it is 2 for each of these three texts, which all end in the sought character.
        Assert.Equal(3, StringHelper.Occurrences("banana", "a"c))
        Assert.Equal(1, StringHelper.Occurrences("banana", "a"c, 2))
        Assert.Equal(2, StringHelper.Occurrences("banana", "a"c, -1, True))
        Assert.Equal(2, StringHelper.Occurrences("xxx", "x"c, -1, True))
        Assert.Equal(2, StringHelper.Occurrences("p,q,r,", ","c, -1, True))
        ' The 2nd "an" starts at index 3, and there is no 3rd, so -1.
        Assert.Equal(3, StringHelper.IndexOfOccurrence("banana", "an", 2))
        Assert.Equal(-1, StringHelper.IndexOfOccurrence("banana", "an", 3))
    End Sub

    <Fact>
    Public Sub ReaderLinesAndCharsAreCountedAndSought()
        Using reader As New StreamReader(New MemoryStream(Text.Encoding.ASCII.GetBytes("a" & vbLf & "bb" & vbLf & "ccc")))
            ' Both counts cover the whole stream regardless of position 2 (3 lines; 1 + 1 + 2 + 1
            ' + 3 = 8 characters), and the position is put back afterwards.
            reader.BaseStream.Position = 2
            Assert.Equal(3L, StringHelper.CountLines(reader))
            Assert.Equal(8L, StringHelper.CountChars(reader))
            Assert.Equal(2L, reader.BaseStream.Position)
            StringHelper.SeekLine(reader, 3)
            Assert.Equal("ccc", reader.ReadLine())
            StringHelper.SeekChar(reader, 3)
            Assert.Equal(AscW("b"c), reader.Read())
        End Using
    End Sub

    <Fact>
    Public Sub FirstDifferenceOfTwoTexts()
        ' The result is the index of the first mismatch, 2 for abc against abd; the last flag
        ' ignores case, the fourth lets '?' match any character, and a shorter array differs at
        ' its own length, 2.
        Assert.Equal(2, StringHelper.FirstDifference("abc".ToCharArray(), "abd".ToCharArray(), "?"c, False, False))
        Assert.Equal(-1, StringHelper.FirstDifference("ABC".ToCharArray(), "abc".ToCharArray(), "?"c, False, True))
        Assert.Equal(-1, StringHelper.FirstDifference("a?c".ToCharArray(), "abc".ToCharArray(), "?"c, True, False))
        Assert.Equal(2, StringHelper.FirstDifference("ab".ToCharArray(), "abc".ToCharArray(), "?"c, False, False))
    End Sub

    <Fact>
    Public Sub PercentEscapesAreUnescaped()
        ' %20 and %2A become a space and '*', while a cut-off escape at the end is left as it
        ' stands.
        Assert.Equal("a b*c", StringHelper.UnescapePercent("a%20b%2Ac"))
        Assert.Equal("x%2", StringHelper.UnescapePercent("x%2"))
    End Sub

    <Fact>
    Public Sub CaseConversionAndCapitals()
        ' Inverted swaps the case of every letter, and the Char overload does the same for one
        ' character.
        Assert.Equal("AbC", StringHelper.Conversion("aBc", StringCase.Inverted))
        Assert.Equal("ABC", StringHelper.Conversion("aBc", StringCase.Upper))
        Assert.Equal("abc", StringHelper.Conversion("aBc", StringCase.Lower))
        Assert.Equal("A"c, StringHelper.Conversion("a"c, StringCase.Inverted))
        ' Only the first character is upper-cased; the rest, including the letter after the full
        ' stop, stays as given.
        Assert.Equal("Hello w.", StringHelper.Capitalize("hello w."))
        Assert.Equal("H", StringHelper.Capitalize("h"))
    End Sub

    <Fact>
    Public Sub EnumDescriptionsFallBackToTheName()
        ' A member with a description returns that text, and one without returns its own name,
        ' "Inverted".
        Assert.Equal("SHA2-256", StringHelper.GetDescription(HashAlgorithmKind.SHA256))
        Assert.Equal("Batch File Manager", StringHelper.GetDescription(Product.AB))
        Assert.Equal("Inverted", StringHelper.GetDescription(StringCase.Inverted))
    End Sub

    <Fact>
    Public Sub RandomTextUsesOnlyTheAlphabet()
        ' All 50 characters must come from the given alphabet, and length 0 gives "".
        Dim text As String = StringHelper.RandomString(50, "xyz")
        Assert.Equal(50, text.Length)
        Assert.All(text, Sub(c) Assert.True("xyz".IndexOf(c) >= 0))
        Assert.Equal("", StringHelper.RandomString(0))
    End Sub

    <Fact>
    Public Sub LookAlikeBitsRoundTrip()
        Dim cover As String = "pace <ox> apex cope expo pace apex"
        ' EncodeBits writes the two bytes into the cover using the xNormalChars and xCyrilicChars
        ' sets, so the text changes, yet the part between < and > is kept, as "<ox>" at index 5
        ' shows; DecodeBits, given the byte count 2 and the same sets and markers, reads the bytes
        ' back.
        Dim encoded As String = StringHelper.EncodeBits(cover, New Byte() {&HA5, &H3C}, StringHelper.xNormalChars, StringHelper.xCyrilicChars, "<"c, ">"c)
        Assert.NotEqual(cover, encoded)
        Assert.Equal("<ox>", encoded.Substring(5, 4))
        Assert.Equal(New Byte() {&HA5, &H3C}, StringHelper.DecodeBits(encoded, 2, StringHelper.xNormalChars, StringHelper.xCyrilicChars, "<"c, ">"c))
    End Sub
End Class
