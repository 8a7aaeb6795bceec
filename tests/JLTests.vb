Imports System.Security.Cryptography

''' <summary>
''' JL: hashes of text, text arrays, bytes and streams. The hex text without dashes rests on a
''' hidden string, so these tests read the hex text with dashes.
''' </summary>
Public Class JLTests

    Private Shared Function Framework(ByVal algorithm As KL) As HashAlgorithm
        Select Case algorithm
            Case KL.A : Return MD5.Create()
            Case KL.B : Return SHA1.Create()
            Case KL.C : Return SHA256.Create()
            Case KL.D : Return SHA384.Create()
            Case KL.E : Return SHA512.Create()
            Case Else : Return New RIPEMD160Managed()
        End Select
    End Function

    <Fact>
    Public Sub EachAlgorithmHashesLikeTheFramework()
        Dim encoding As Text.Encoding = Text.Encoding.UTF8
        Dim data As Byte() = encoding.GetBytes("grüße")
        For Each algorithm As KL In [Enum].GetValues(GetType(KL))
            Dim expected As Byte() = Framework(algorithm).ComputeHash(data)
            Assert.Equal(expected, JL.A("grüße", algorithm, encoding))
            Assert.Equal(expected, JL.A(data, algorithm))
            Assert.Equal(BitConverter.ToString(expected), JL.A(data, algorithm, True))
            Assert.Equal(BitConverter.ToString(expected), JL.A("grüße", algorithm, encoding, True))
            Using stream As New IO.MemoryStream(data)
                Assert.Equal(BitConverter.ToString(expected), JL.A(stream, algorithm, True))
            End Using
        Next
        Assert.Null(JL.A(CType(9, KL)))
    End Sub

    <Fact>
    Public Sub TextArraysKeepTheirIndexes()
        Dim texts As String() = {"a", Nothing, "", "b"}
        Dim hashes As Byte()() = JL.A(texts, KL.B, Text.Encoding.ASCII)
        Assert.Equal(SHA1.Create().ComputeHash(New Byte() {AscW("b"c)}), hashes(3))
        Assert.Empty(hashes(1))
        Assert.Empty(hashes(2))
        Dim hex As String() = JL.B(texts, KL.B, Text.Encoding.ASCII, True)
        Assert.Equal(BitConverter.ToString(hashes(0)), hex(0))
        Assert.Equal("", hex(1))
        Assert.Null(JL.B(Nothing, KL.B, Text.Encoding.ASCII))
        Assert.Empty(JL.A(New String() {}, KL.B, Text.Encoding.ASCII))
    End Sub

    <Fact>
    Public Sub EmptyAndNothingGiveNoHash()
        Assert.Empty(JL.A("", KL.C, Text.Encoding.UTF8))
        Assert.Equal("", JL.A(CStr(Nothing), KL.C, Text.Encoding.UTF8, True))
        Assert.Empty(JL.A(CType(Nothing, Byte()), KL.C))
        Assert.Equal("", JL.A(New Byte() {}, KL.C, True))
        Assert.Equal("", JL.A(New IO.MemoryStream(), KL.C, True))
        Assert.Empty(JL.A(CType(Nothing, IO.Stream), KL.C))
    End Sub

    <Fact>
    Public Sub StreamIsHashedWholeAndItsPositionRestored()
        Dim data As Byte() = {1, 2, 3, 4, 5}
        Using stream As New IO.MemoryStream(data)
            stream.Position = 3
            Assert.Equal(SHA256.Create().ComputeHash(data), JL.A(stream, KL.C))
            Assert.Equal(3L, stream.Position)
        End Using
    End Sub
End Class
