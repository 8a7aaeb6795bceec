''' <summary>
''' LL (A.vb): clamping, splitting a total, hex text and number bases.
''' </summary>
Public Class LLTests

    <Fact>
    Public Sub ClampKeepsValuesWithinBounds()
        Assert.Equal(10, LL.A(15, 0, 10))
        Assert.Equal(0, LL.A(-3))
        Assert.Equal(5, LL.A(5, 0, 10))
    End Sub

    <Fact>
    Public Sub SplitKeepsTheSumAndTheMinimum()
        For run As Integer = 1 To 200
            Dim parts As Integer() = LL.A(100, 4, 10, True)
            Assert.Equal(4, parts.Length)
            Assert.Equal(100, parts.Sum())
            Assert.All(parts, Sub(p) Assert.True(p >= 10))
        Next
        Assert.Equal({10}, LL.A(10, 5, 2, True))
        Assert.Equal({7}, LL.A(7, 1, 0, True))
    End Sub

    <Fact>
    Public Sub HexTextBecomesBytes()
        Assert.Equal(New Byte() {31, 10, 171}, LL.A("1f0AaB"))
        Assert.Empty(LL.A(CStr(Nothing)))
        Assert.Throws(Of Exception)(Function() LL.A("abc"))
    End Sub

    <Fact>
    Public Sub AnyBaseToAnyBase()
        Assert.Equal("255", LL.A("ff", 16, 10))
        Assert.Equal("73", LL.A("255", 10, 36))
        Assert.Equal("00ff", LL.A("255", 10, 16, False, CByte(4)))
        Assert.Equal("0", LL.A("0", 10, 2))
        Assert.Equal("1234567890123456789012345", LL.A(LL.A("1234567890123456789012345", 10, 7), 7, 10))
    End Sub

    <Fact>
    Public Sub LongToTextAndBack()
        Assert.Equal("FF", LL.A(255L, CByte(16)))
        Assert.Equal("ff", LL.A(255L, CByte(16), False))
        Assert.Equal("73", LL.A(255L, CByte(36)))
        Assert.Equal("00000101", LL.A(5L, CByte(2), True, CByte(8)))
        Assert.Equal("0", LL.A(0L, CByte(36)))
        Assert.Equal("-73", LL.A(-255L, CByte(36)))
        Assert.Equal(255L, LL.A("73", CByte(36)))
        Assert.Equal(5L, LL.A("101", CByte(2)))
        Assert.Equal(42L, LL.A("42", CByte(10)))
    End Sub

    <Fact>
    Public Sub CommonBasesConvertWithPadding()
        Assert.Equal("11111111", LL.B("ff", 16, 2, True))
        Assert.Equal("00FF", LL.B("255", 10, 16, True, 4))
        Assert.Equal("000255", LL.B("ff", 16, 10, True, 6))
        Assert.Equal("00AB", LL.B("ab", 16, 16, True, 4))
        Assert.Equal("377", LL.B("11111111", 2, 8, True))
    End Sub
End Class
