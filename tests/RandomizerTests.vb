''' <summary>
''' Randomizer: the xorshift generator. Its parameterless constructor seeds from a hidden string and is not
''' tested here.
''' </summary>
Public Class RandomizerTests

    <Fact>
    Public Sub FixedSeedRepeatsItsSequence()
        ' Equal seeds give equal sequences, and Reseed(42) puts an existing generator on the same
        ' sequence as a new one seeded with 42.
        Dim first As New Randomizer(42, True)
        Dim second As New Randomizer(42, True)
        For i As Integer = 1 To 50
            Assert.Equal(first.NextInt(), second.NextInt())
        Next
        Dim reseeded As New Randomizer(1, True)
        reseeded.Reseed(42, True)
        Assert.Equal(New Randomizer(42, True).NextUInt(), reseeded.NextUInt())
    End Sub

    <Fact>
    Public Sub DrawsStayWithinTheirBounds()
        Dim rng As New Randomizer(7, True)
        For i As Integer = 1 To 500
            ' NextInt() stays below Integer.MaxValue while NextIntInclusive may reach it;
            ' NextInt(n) gives 0 to n-1 and NextInt(a, b) gives a to b-1.
            Assert.InRange(rng.NextInt(), 0, Integer.MaxValue - 1)
            Assert.InRange(rng.NextInt(10), 0, 9)
            Assert.InRange(rng.NextInt(5, 10), 5, 9)
            Assert.InRange(rng.Rand(), 0.0, 0.9999999999)
            Assert.InRange(rng.NextIntInclusive(), 0, Integer.MaxValue)
        Next
        ' A range holding one value always returns that value.
        Assert.Equal(0, rng.NextInt(1))
        Assert.Equal(5, rng.NextInt(5, 6))
        ' Every result of a bounded draw is equally likely, the end ones too.
        Dim drawn(2) As Integer, ranged(2) As Integer
        ' 30000 draws over three outcomes expect 10000 each; the band 9500–10500 allows about ±5%,
        ' enough to expose a bias against either end.
        For i As Integer = 1 To 30000
            drawn(rng.NextInt(3)) += 1
            ranged(rng.NextInt(4, 7) - 4) += 1
        Next
        Assert.All(drawn.Concat(ranged), Sub(count) Assert.InRange(count, 9500, 10500))
    End Sub

    <Fact>
    Public Sub ByteFillerFillsEveryByteAndEmptyDrawsNothing()
        Dim rng As New Randomizer(3, True)
        Dim twin As New Randomizer(3, True)
        Dim buffer(9) As Byte
        ' Ten bytes use three 32-bit draws: two whole words and the first two bytes of the third,
        ' in the byte order BitConverter.GetBytes gives, with the rest of the third word dropped.
        rng.NextBytes(buffer)
        Dim words As Byte() = BitConverter.GetBytes(twin.NextUInt()).Concat(BitConverter.GetBytes(twin.NextUInt())).Concat(BitConverter.GetBytes(twin.NextUInt())).ToArray()
        Assert.Equal(words.Take(10), buffer)
        ' An empty buffer consumes no draw, since the next value still matches the twin.
        rng.NextBytes(New Byte() {})
        Assert.Equal(twin.NextUInt(), rng.NextUInt())
    End Sub

    <Fact>
    Public Sub BitDrawUsesAllThirtyTwoBitsOfOneDraw()
        Dim rng As New Randomizer(11, True)
        Dim twin As New Randomizer(11, True)
        ' 32 NextBool calls read one 32-bit word from the top bit down, and a 0 bit gives True.
        Dim word As UInteger = twin.NextUInt()
        Dim bits As Boolean() = Enumerable.Range(0, 32).Select(Function(i) rng.NextBool()).ToArray()
        For i As Integer = 0 To 31
            Assert.Equal(((word >> (31 - i)) And 1UI) = 0UI, bits(i))
        Next
        ' Both values must occur, so the bit test cannot pass on a word of all zeros or all ones.
        Assert.Contains(True, bits)
        Assert.Contains(False, bits)
    End Sub

    <Fact>
    Public Sub BadBoundsThrow()
        Dim rng As New Randomizer(5, True)
        ' A negative bound, or a maximum below the minimum, throws ArgumentOutOfRangeException.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() rng.NextInt(-1))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() rng.NextInt(5, 4))
    End Sub
End Class
