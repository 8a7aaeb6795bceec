Imports System.IO
Imports System.IO.Compression

''' <summary>
''' The VDownloader namespace: the product title, the embedded resource reader and the strong-name
''' check.
''' </summary>
Public Class VDownloaderTests

    ''' <summary>
    ''' Passing False for all three flags leaves only the bare name, while the parameterless call
    ''' adds two looked-up string pieces and the version.
    ''' </summary>
    <Fact>
    Public Sub ProductTitleWithAndWithoutItsParts()
        Dim name As String = "VDownloader"
        Assert.Equal(name, VDownloader.ApplicationInterface.GetProductTitle(False, False, False))
        Dim version As String = Global.My.MyProject.Application.Info.Version.ToString(2)
        Assert.Equal(VDownloader.RuntimeStrings.GetString(3748) & name & VDownloader.RuntimeStrings.GetString(3771) & version, VDownloader.ApplicationInterface.GetProductTitle())
        ' Turning off only the first flag still leaves the version at the end of the title.
        Assert.EndsWith(version, VDownloader.ApplicationInterface.GetProductTitle(False))
    End Sub

    <Fact>
    Public Sub ReaderReturnsPlainAndDeflatedData()
        ' 400 copies of a six-byte word make 2400 bytes, repetitive enough for deflate to shrink.
        Dim data As Byte() = Text.Encoding.UTF8.GetBytes(String.Concat(Enumerable.Repeat("video ", 400)))
        ' A leading 0 byte marks the rest as stored as-is, and the reader must strip it.
        Using plain As New MemoryStream({CByte(0)}.Concat(data).ToArray())
            Assert.Equal(data, VDownloader.EmbeddedResourceReader.ReadBytes(plain))
        End Using
        Dim packed As New MemoryStream()
        ' A leading 2 byte marks a deflated payload in this test's expectation.
        packed.WriteByte(2)
        ' Passing True for leaveOpen keeps packed usable after disposing deflate, which flushes
        ' the compressed bytes.
        Using deflate As New DeflateStream(packed, CompressionMode.Compress, True)
            deflate.Write(data, 0, data.Length)
        End Using
        ' Rewinding lets the reader start at the marker byte.
        packed.Position = 0
        Assert.Equal(data, VDownloader.EmbeddedResourceReader.ReadBytes(packed))
    End Sub

    <Fact>
    Public Sub StrongNameCheckRefusesThisUnsignedBuild()
        ' Any exception type passes, since only refusal of the unsigned build is checked.
        Assert.ThrowsAny(Of Exception)(Sub() VDownloader.StrongNameVerifier.Verify())
    End Sub
End Class
