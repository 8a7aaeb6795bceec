''' <summary>
''' The pieces that the build joined: the TreeSet comparers, AppGlobals' size lookup through
''' ArrayHelper.PosOf, and the shared generator Consts.Rng.
''' </summary>
Public Class BuildTests

    ''' <summary>
    ''' Value is the key as text, so the reverse sort can be checked through Value.
    ''' </summary>
    Private Shared Function Entry(ByVal key As Integer) As TreeSet(Of Integer, String)
        Return New TreeSet(Of Integer, String) With {.Key = key, .Value = key.ToString()}
    End Function

    <Fact>
    Public Sub ComparersSortEntriesByKeyBothWays()
        Dim entries As New List(Of TreeSet(Of Integer, String)) From {Entry(3), Entry(-1), Entry(7), Entry(0)}
        entries.Sort(New IntegerStringComparer())
        Assert.Equal({-1, 0, 3, 7}, entries.Select(Function(e) e.Key))
        ' The list already sorted ascending is re-sorted in place, which yields descending order.
        entries.Sort(New IntegerStringReverseComparer())
        Assert.Equal({"7", "3", "0", "-1"}, entries.Select(Function(e) e.Value))
    End Sub

    <Fact>
    Public Sub SizeLookupReadsTheNumberBetweenTheFieldAndTheLineEnd()
        Dim format As New FormatData With {.SizeField = Text.Encoding.ASCII.GetBytes("Content-Length: "), .SizeFieldEnd = New Byte() {13, 10}}
        Dim data As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 4711" & vbCrLf & vbCrLf & "FLV")
        ' The digits between SizeField and SizeFieldEnd give 4711, and a search starting at 30,
        ' past where the field begins at 17, gives -1.
        Assert.Equal(4711L, AppGlobals.FindFileSize(data, format, 0, True))
        Assert.Equal(-1L, AppGlobals.FindFileSize(data, format, 30, True))
        ' The bytes are converted as text, so the non-digit throws instead of returning -1.
        Assert.Throws(Of InvalidCastException)(Function() AppGlobals.ParseFileSize(Text.Encoding.ASCII.GetBytes("12a")))
    End Sub

    <Fact>
    Public Sub SharedGeneratorDrawsFractionsBelowOne()
        Dim draws As Double() = Enumerable.Range(0, 200).Select(Function(i) Consts.Rng.Rand()).ToArray()
        ' Every draw lies in [0, 1), and more than 150 distinct values out of 200 shows that the
        ' shared generator moves on between calls.
        Assert.All(draws, Sub(d) Assert.InRange(d, 0.0, 0.9999999999))
        Assert.True(draws.Distinct().Count() > 150)
    End Sub
End Class
