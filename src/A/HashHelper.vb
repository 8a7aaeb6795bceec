' Computes MD5, SHA-1, SHA-2 and RIPEMD-160 digests of strings, string arrays, streams and byte
' arrays, returned as raw bytes or as hex text. GetHasher builds one algorithm object per kind, on
' first request, in module fields and hands the same object to every overload, so all hashing here
' shares those instances. Each hex overload calls the matching binary overload and formats its
' bytes with BitConverter.ToString. Null or empty single inputs return an empty result before any
' hasher is fetched, while the array overloads fetch one hasher and map each empty item to an
' empty entry.
Namespace A
Friend Module HashHelper
    ''' <summary>
    ''' Cached algorithm instances, filled on first request by GetHasher and kept for the life of
    ''' the module.
    ''' </summary>
    Private md5Hasher As Security.Cryptography.HashAlgorithm, sha1Hasher As Security.Cryptography.HashAlgorithm, sha256Hasher As Security.Cryptography.HashAlgorithm, sha384Hasher As Security.Cryptography.HashAlgorithm, sha512Hasher As Security.Cryptography.HashAlgorithm, ripemd160Hasher As Security.Cryptography.HashAlgorithm, extraHasher1 As Security.Cryptography.HashAlgorithm, extraHasher2 As Security.Cryptography.HashAlgorithm
    ''' <summary>
    ''' Creates one instance per algorithm on first use and reuses it, so every caller shares that
    ''' object. Other HashAlgorithmKind values return Nothing.
    ''' </summary>
    Friend Function GetHasher(ByVal algorithm As HashAlgorithmKind) As Security.Cryptography.HashAlgorithm
        Select Case algorithm
            Case HashAlgorithmKind.MD5
                If md5Hasher Is Nothing Then md5Hasher = New Security.Cryptography.MD5CryptoServiceProvider()
                Return md5Hasher
            Case HashAlgorithmKind.SHA1
                If sha1Hasher Is Nothing Then sha1Hasher = New Security.Cryptography.SHA1Managed()
                Return sha1Hasher
            Case HashAlgorithmKind.SHA256
                If sha256Hasher Is Nothing Then sha256Hasher = New Security.Cryptography.SHA256Managed()
                Return sha256Hasher
            Case HashAlgorithmKind.SHA384
                If sha384Hasher Is Nothing Then sha384Hasher = New Security.Cryptography.SHA384Managed()
                Return sha384Hasher
            Case HashAlgorithmKind.SHA512
                If sha512Hasher Is Nothing Then sha512Hasher = New Security.Cryptography.SHA512Managed()
                Return sha512Hasher
            Case HashAlgorithmKind.RIPEMD160
                If ripemd160Hasher Is Nothing Then ripemd160Hasher = New Security.Cryptography.RIPEMD160Managed()
                Return ripemd160Hasher
        End Select
        Return Nothing
    End Function
#Region "String"
    ''' <summary>
    ''' Hashes text through the binary overload, and a null or empty text gives String.Empty.
    ''' BitConverter.ToString writes each byte as two uppercase hex digits joined by hyphens, so
    ''' bytes 0x0A and 0xFF become "0A-FF". Without withDashes, every occurrence of RuntimeStrings
    ''' string 3069 is removed from that text.
    ''' </summary>
    Friend Function ComputeHashHex(ByVal text As String, ByVal algorithm As HashAlgorithmKind, ByVal encoding As Text.Encoding, Optional ByVal withDashes As Boolean = False) As String
        Dim hash() As Byte = ComputeHash(text, algorithm, encoding)
        If hash Is Nothing OrElse hash.Length = 0 Then Return String.Empty
        If withDashes Then Return BitConverter.ToString(hash)
        Return BitConverter.ToString(hash).Replace(VDownloader.RuntimeStrings.GetString(3069), String.Empty)
    End Function
    Friend Function ComputeHashHex(ByVal texts() As String, ByVal algorithm As HashAlgorithmKind, ByVal encoding As Text.Encoding, Optional ByVal withDashes As Boolean = False) As String()
        If texts Is Nothing Then Return Nothing
        ' An empty input array gives an empty result array rather than Nothing, so callers can
        ' tell the two apart.
        If texts.Length = 0 Then Return New String(-1) {}
        Dim hasher As Security.Cryptography.HashAlgorithm = GetHasher(algorithm)
        Dim results(texts.Length - 1) As String
        Dim lastIndex As Integer = texts.Length - 1
        Dim index As Integer = 0
        ' Each result sits at the same index as its source text, and a null or empty item yields
        ' an empty string there instead of the digest of zero bytes.
        Do While index <= lastIndex
            Dim item As String = texts(index)
            Dim hash() As Byte
            If String.IsNullOrEmpty(item) Then
                hash = New Byte(-1) {}
            Else
                hash = hasher.ComputeHash(encoding.GetBytes(item))
            End If
            Dim hex As String = String.Empty
            If hash IsNot Nothing AndAlso hash.Length > 0 Then
                If withDashes Then
                    hex = BitConverter.ToString(hash)
                Else
                    hex = BitConverter.ToString(hash).Replace(VDownloader.RuntimeStrings.GetString(3069), String.Empty)
                End If
            End If
            results(index) = hex
            index += 1
        Loop
        Return results
    End Function
#End Region
#Region "Binary"
    Friend Function ComputeHash(ByVal text As String, ByVal algorithm As HashAlgorithmKind, ByVal encoding As Text.Encoding) As Byte()
        ' Empty text returns a zero-length array without calling GetHasher. The encoding chooses
        ' the bytes that are hashed, so the same text under UTF-8 and UTF-16 gives different
        ' digests.
        If String.IsNullOrEmpty(text) Then Return New Byte(-1) {}
        Dim hasher As Security.Cryptography.HashAlgorithm = GetHasher(algorithm)
        Return hasher.ComputeHash(encoding.GetBytes(text))
    End Function
    Friend Function ComputeHash(ByVal texts() As String, ByVal algorithm As HashAlgorithmKind, ByVal encoding As Text.Encoding) As Byte()()
        If texts Is Nothing Then Return Nothing
        If texts.Length = 0 Then Return New Byte(-1)() {}
        Dim hasher As Security.Cryptography.HashAlgorithm = GetHasher(algorithm)
        ' One hasher serves the whole loop, and null or empty items get a zero-length array, so
        ' the result keeps the input's length and order.
        Dim results(texts.Length - 1)() As Byte
        Dim lastIndex As Integer = texts.Length - 1
        Dim index As Integer = 0
        Do While index <= lastIndex
            Dim item As String = texts(index)
            Dim hash() As Byte
            If String.IsNullOrEmpty(item) Then
                hash = New Byte(-1) {}
            Else
                hash = hasher.ComputeHash(encoding.GetBytes(item))
            End If
            results(index) = hash
            index += 1
        Loop
        Return results
    End Function
    Friend Function ComputeHashHex(ByVal stream As IO.Stream, ByVal algorithm As HashAlgorithmKind, ByVal withDashes As Boolean) As String
        ' Reading Length requires a seekable stream, and a zero-length stream gives String.Empty
        ' without hashing.
        If stream Is Nothing OrElse stream.Length = 0L Then Return String.Empty
        Dim hash() As Byte = ComputeHash(stream, algorithm)
        If withDashes Then Return BitConverter.ToString(hash)
        Return BitConverter.ToString(hash).Replace(VDownloader.RuntimeStrings.GetString(3069), String.Empty)
    End Function
    Friend Function ComputeHash(ByVal stream As IO.Stream, ByVal algorithm As HashAlgorithmKind) As Byte()
        If stream Is Nothing OrElse stream.Length = 0L Then Return New Byte(-1) {}
        Dim hash() As Byte
        Dim hasher As Security.Cryptography.HashAlgorithm
        ' The digest always covers the whole stream: a nonzero position is saved, the stream is
        ' rewound and hashed to its end, then the position is put back. A stream already at
        ' position 0 is not restored and stays where hashing stopped.
        Dim position As Long = stream.Position
        If position > 0L Then stream.Position = 0L
        hasher = GetHasher(algorithm)
        hash = hasher.ComputeHash(stream)
        If position > 0L Then stream.Position = position
        Return hash
    End Function
    Friend Function ComputeHashHex(ByVal data() As Byte, ByVal algorithm As HashAlgorithmKind, Optional ByVal withDashes As Boolean = False) As String
        ' Null or empty data gives String.Empty, and otherwise the digest bytes are formatted as
        ' in the string overload.
        If data Is Nothing OrElse data.Length = 0 Then Return String.Empty
        Dim hash() As Byte = ComputeHash(data, algorithm)
        If withDashes Then Return BitConverter.ToString(hash)
        Return BitConverter.ToString(hash).Replace(VDownloader.RuntimeStrings.GetString(3069), String.Empty)
    End Function
    Friend Function ComputeHash(ByVal data() As Byte, ByVal algorithm As HashAlgorithmKind) As Byte()
        If data Is Nothing OrElse data.Length = 0 Then Return New Byte(-1) {}
        Dim hasher As Security.Cryptography.HashAlgorithm = GetHasher(algorithm)
        Return hasher.ComputeHash(data)
    End Function
#End Region
End Module
End Namespace
