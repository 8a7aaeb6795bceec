''' <summary>
''' Dictionary2, TreeSet's ReverseComparer and JaldeDor.Common.ListEx.
''' </summary>
Public Class CollectionsTests

    <Fact>
    Public Sub MissingKeyReadsAsTheDefault()
        ' Reading an absent key returns Integer's default 0 instead of throwing, and the second
        ' assignment to "a" replaces the first, so the map holds a single entry.
        Dim map As New Dictionary2(Of String, Integer)
        Assert.Equal(0, map("none"))
        map("a") = 1
        map("a") = 2
        Assert.Equal(2, map("a"))
        Assert.Single(map)
    End Sub

    <Fact>
    Public Sub ReverseComparerSortsDescendingAndNothingIsEqual()
        ' Sorting with ReverseComparer gives descending order, and a Nothing operand compares as
        ' equal (0) to "a".
        Dim items As New List(Of String) From {"b", "c", "a"}
        items.Sort(New ReverseComparer(Of String)())
        Assert.Equal({"c", "b", "a"}, items)
        Assert.Equal(0, New ReverseComparer(Of String)().Compare(Nothing, "a"))
    End Sub

    <Fact>
    Public Sub ListExAddsAllOrOnlyTheSetItems()
        ' AddHeavy appends every argument including Nothing, while AddIfNN skips Nothing, which
        ' gives a, Nothing, b, c.
        Dim list As New JaldeDor.Common.ListEx(Of String)
        list.AddHeavy("a", Nothing)
        list.AddIfNN("b", Nothing, "c")
        Assert.Equal({"a", Nothing, "b", "c"}, list)
    End Sub
End Class
