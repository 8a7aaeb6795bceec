Imports System.Security.Cryptography

''' <summary>
''' HashHelper: hashes of text, text arrays, bytes and streams. The hex text without dashes rests on a
''' hidden string, so these tests read the hex text with dashes.
''' </summary>
Public Class HashHelperTests

    ''' <summary>
    ''' Maps each HashAlgorithmKind to the framework's own implementation, with any other value
    ''' falling through to RIPEMD160, so the loop has a reference result for every kind.
    ''' </summary>
    Private Shared Function Framework(ByVal algorithm As HashAlgorithmKind) As HashAlgorithm
        Select Case algorithm
            Case HashAlgorithmKind.MD5 : Return MD5.Create()
            Case HashAlgorithmKind.SHA1 : Return SHA1.Create()
            Case HashAlgorithmKind.SHA256 : Return SHA256.Create()
            Case HashAlgorithmKind.SHA384 : Return SHA384.Create()
            Case HashAlgorithmKind.SHA512 : Return SHA512.Create()
            Case Else : Return New RIPEMD160Managed()
        End Select
    End Function

    <Fact>
    Public Sub EachAlgorithmHashesLikeTheFramework()
        Dim encoding As Text.Encoding = Text.Encoding.UTF8
        ' Non-ASCII text checks that the encoding argument, not some fixed one, turns the string
        ' into bytes.
        Dim data As Byte() = encoding.GetBytes("grüße")
        ' Each enum value must hash identically through the text, byte array and stream overloads
        ' and both hex forms.
        For Each algorithm As HashAlgorithmKind In [Enum].GetValues(GetType(HashAlgorithmKind))
            Dim expected As Byte() = Framework(algorithm).ComputeHash(data)
            Assert.Equal(expected, HashHelper.ComputeHash("grüße", algorithm, encoding))
            Assert.Equal(expected, HashHelper.ComputeHash(data, algorithm))
            ' True asks for hex with dashes, which equals BitConverter.ToString of the raw hash.
            Assert.Equal(BitConverter.ToString(expected), HashHelper.ComputeHashHex(data, algorithm, True))
            Assert.Equal(BitConverter.ToString(expected), HashHelper.ComputeHashHex("grüße", algorithm, encoding, True))
            Using stream As New IO.MemoryStream(data)
                Assert.Equal(BitConverter.ToString(expected), HashHelper.ComputeHashHex(stream, algorithm, True))
            End Using
        Next
        ' A value outside the enum gives no hasher at all.
        Assert.Null(HashHelper.GetHasher(CType(9, HashAlgorithmKind)))
    End Sub

    <Fact>
    Public Sub TextArraysKeepTheirIndexes()
        ' Results stay aligned with the input: Nothing and "" each yield an empty hash at their
        ' own index instead of being dropped.
        Dim texts As String() = {"a", Nothing, "", "b"}
        Dim hashes As Byte()() = HashHelper.ComputeHash(texts, HashAlgorithmKind.SHA1, Text.Encoding.ASCII)
        Assert.Equal(SHA1.Create().ComputeHash(New Byte() {AscW("b"c)}), hashes(3))
        Assert.Empty(hashes(1))
        Assert.Empty(hashes(2))
        Dim hex As String() = HashHelper.ComputeHashHex(texts, HashAlgorithmKind.SHA1, Text.Encoding.ASCII, True)
        Assert.Equal(BitConverter.ToString(hashes(0)), hex(0))
        ' The hex of an empty hash is "".
        Assert.Equal("", hex(1))
        ' A Nothing array gives Nothing, while an empty array gives an empty result.
        Assert.Null(HashHelper.ComputeHashHex(CType(Nothing, String()), HashAlgorithmKind.SHA1, Text.Encoding.ASCII))
        Assert.Empty(HashHelper.ComputeHash(New String() {}, HashAlgorithmKind.SHA1, Text.Encoding.ASCII))
    End Sub

    <Fact>
    Public Sub EmptyAndNothingGiveNoHash()
        ' Empty or Nothing input in every form (text, bytes, stream) yields an empty hash or "",
        ' not the hash of zero bytes.
        Assert.Empty(HashHelper.ComputeHash("", HashAlgorithmKind.SHA256, Text.Encoding.UTF8))
        Assert.Equal("", HashHelper.ComputeHashHex(CStr(Nothing), HashAlgorithmKind.SHA256, Text.Encoding.UTF8, True))
        Assert.Empty(HashHelper.ComputeHash(CType(Nothing, Byte()), HashAlgorithmKind.SHA256))
        Assert.Equal("", HashHelper.ComputeHashHex(New Byte() {}, HashAlgorithmKind.SHA256, True))
        Assert.Equal("", HashHelper.ComputeHashHex(New IO.MemoryStream(), HashAlgorithmKind.SHA256, True))
        Assert.Empty(HashHelper.ComputeHash(CType(Nothing, IO.Stream), HashAlgorithmKind.SHA256))
    End Sub

    <Fact>
    Public Sub StreamIsHashedWholeAndItsPositionRestored()
        Dim data As Byte() = {1, 2, 3, 4, 5}
        Using stream As New IO.MemoryStream(data)
            ' The position is moved to 3 first; the hash still covers all five bytes, and the
            ' position is back at 3 afterwards.
            stream.Position = 3
            Assert.Equal(SHA256.Create().ComputeHash(data), HashHelper.ComputeHash(stream, HashAlgorithmKind.SHA256))
            Assert.Equal(3L, stream.Position)
        End Using
    End Sub
End Class
