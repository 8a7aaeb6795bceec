''' <summary>
''' HL: the xorshift generator. Its parameterless constructor seeds from a hidden string and is not
''' tested here.
''' </summary>
Public Class HLTests

    <Fact>
    Public Sub FixedSeedRepeatsItsSequence()
        Dim first As New HL(42, True)
        Dim second As New HL(42, True)
        For i As Integer = 1 To 50
            Assert.Equal(first.A(), second.A())
        Next
        Dim reseeded As New HL(1, True)
        reseeded.A(42, True)
        Assert.Equal(New HL(42, True).qj(), reseeded.qj())
    End Sub

    <Fact>
    Public Sub DrawsStayWithinTheirBounds()
        Dim rng As New HL(7, True)
        For i As Integer = 1 To 500
            Assert.InRange(rng.A(), 0, Integer.MaxValue - 1)
            Assert.InRange(rng.A(10), 0, 9)
            Assert.InRange(rng.B(5, 10), 5, 9)
            Assert.InRange(rng.qi(), 0.0, 0.9999999999)
            Assert.InRange(rng.C(), 0, Integer.MaxValue)
        Next
        Assert.Equal(0, rng.A(1))
        Assert.Equal(5, rng.B(5, 6))
        ' Every result of a bounded draw is equally likely, the end ones too.
        Dim drawn(2) As Integer, ranged(2) As Integer
        For i As Integer = 1 To 30000
            drawn(rng.A(3)) += 1
            ranged(rng.B(4, 7) - 4) += 1
        Next
        Assert.All(drawn.Concat(ranged), Sub(count) Assert.InRange(count, 9500, 10500))
    End Sub

    <Fact>
    Public Sub ByteFillerFillsEveryByteAndEmptyDrawsNothing()
        Dim rng As New HL(3, True)
        Dim twin As New HL(3, True)
        Dim buffer(9) As Byte
        rng.A(buffer)
        Dim words As Byte() = BitConverter.GetBytes(twin.qj()).Concat(BitConverter.GetBytes(twin.qj())).Concat(BitConverter.GetBytes(twin.qj())).ToArray()
        Assert.Equal(words.Take(10), buffer)
        rng.A(New Byte() {})
        Assert.Equal(twin.qj(), rng.qj())
    End Sub

    <Fact>
    Public Sub BitDrawUsesAllThirtyTwoBitsOfOneDraw()
        Dim rng As New HL(11, True)
        Dim twin As New HL(11, True)
        Dim word As UInteger = twin.qj()
        Dim bits As Boolean() = Enumerable.Range(0, 32).Select(Function(i) rng.qk()).ToArray()
        For i As Integer = 0 To 31
            Assert.Equal(((word >> (31 - i)) And 1UI) = 0UI, bits(i))
        Next
        Assert.Contains(True, bits)
        Assert.Contains(False, bits)
    End Sub

    <Fact>
    Public Sub BadBoundsThrow()
        Dim rng As New HL(5, True)
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() rng.A(-1))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() rng.B(5, 4))
    End Sub
End Class
