''' <summary>
''' NumberHelper: clamping, splitting a total, hex text and number bases.
''' </summary>
Public Class NumberHelperTests

    <Fact>
    Public Sub ClampKeepsValuesWithinBounds()
        ' Clamp(-3) with no bounds gives 0, as does any value below the default lower bound.
        Assert.Equal(10, NumberHelper.Clamp(15, 0, 10))
        Assert.Equal(0, NumberHelper.Clamp(-3))
        Assert.Equal(5, NumberHelper.Clamp(5, 0, 10))
    End Sub

    <Fact>
    Public Sub SplitKeepsTheSumAndTheMinimum()
        ' The split is random, so 200 runs check that every split of 100 into 4 parts keeps the
        ' sum and gives each part at least 10.
        For run As Integer = 1 To 200
            Dim parts As Integer() = NumberHelper.Segment(100, 4, 10, True)
            Assert.Equal(4, parts.Length)
            Assert.Equal(100, parts.Sum())
            Assert.All(parts, Sub(p) Assert.True(p >= 10))
        Next
        ' Segment(10, 5, 2) returns the single part {10}, and a total of 7 asked in one part comes
        ' back whole.
        Assert.Equal({10}, NumberHelper.Segment(10, 5, 2, True))
        Assert.Equal({7}, NumberHelper.Segment(7, 1, 0, True))
    End Sub

    <Fact>
    Public Sub HexTextBecomesBytes()
        ' Pairs of hex digits in either case become bytes: 1f → 31, 0A → 10, aB → 171; Nothing
        ' gives an empty array, and the odd-length "abc" throws exactly Exception.
        Assert.Equal(New Byte() {31, 10, 171}, NumberHelper.HexToBytes("1f0AaB"))
        Assert.Empty(NumberHelper.HexToBytes(CStr(Nothing)))
        Assert.Throws(Of Exception)(Function() NumberHelper.HexToBytes("abc"))
    End Sub

    <Fact>
    Public Sub AnyBaseToAnyBase()
        Assert.Equal("255", NumberHelper.ConvertAnyBase("ff", 16, 10))
        ' 255 = 7 × 36 + 3, which is "73" in base 36.
        Assert.Equal("73", NumberHelper.ConvertAnyBase("255", 10, 36))
        ' False selects lower case, and the byte 4 pads to four digits: "00ff".
        Assert.Equal("00ff", NumberHelper.ConvertAnyBase("255", 10, 16, False, CByte(4)))
        Assert.Equal("0", NumberHelper.ConvertAnyBase("0", 10, 2))
        ' This 25-digit value lies beyond the Long range and still round-trips through base 7
        ' unchanged.
        Assert.Equal("1234567890123456789012345", NumberHelper.ConvertAnyBase(NumberHelper.ConvertAnyBase("1234567890123456789012345", 10, 7), 7, 10))
    End Sub

    <Fact>
    Public Sub LongToTextAndBack()
        ' Upper case is the default and False gives lower case; the last byte pads with zeros, so
        ' 5 in base 2, "101", becomes "00000101".
        Assert.Equal("FF", NumberHelper.LongToText(255L, CByte(16)))
        Assert.Equal("ff", NumberHelper.LongToText(255L, CByte(16), False))
        Assert.Equal("73", NumberHelper.LongToText(255L, CByte(36)))
        Assert.Equal("00000101", NumberHelper.LongToText(5L, CByte(2), True, CByte(8)))
        Assert.Equal("0", NumberHelper.LongToText(0L, CByte(36)))
        ' A negative value gets a leading minus before its digits.
        Assert.Equal("-73", NumberHelper.LongToText(-255L, CByte(36)))
        Assert.Equal(255L, NumberHelper.TextToLong("73", CByte(36)))
        Assert.Equal(5L, NumberHelper.TextToLong("101", CByte(2)))
        Assert.Equal(42L, NumberHelper.TextToLong("42", CByte(10)))
    End Sub

    <Fact>
    Public Sub CommonBasesConvertWithPadding()
        ' 255 appears as 11111111 in base 2, 00FF padded in base 16, and 377 in base 8 (3 × 64 + 7
        ' × 8 + 7); a same-base call still pads and upper-cases "ab" to "00AB".
        Assert.Equal("11111111", NumberHelper.ConvertCommonBase("ff", 16, 2, True))
        Assert.Equal("00FF", NumberHelper.ConvertCommonBase("255", 10, 16, True, 4))
        Assert.Equal("000255", NumberHelper.ConvertCommonBase("ff", 16, 10, True, 6))
        Assert.Equal("00AB", NumberHelper.ConvertCommonBase("ab", 16, 16, True, 4))
        Assert.Equal("377", NumberHelper.ConvertCommonBase("11111111", 2, 8, True))
    End Sub
End Class
