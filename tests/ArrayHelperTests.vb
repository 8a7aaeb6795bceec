''' <summary>
''' ArrayHelper: the array operations.
''' </summary>
Public Class ArrayHelperTests

    <Fact>
    Public Sub ReverseRangeInPlace()
        ' Start 1 with count 2 swaps only 2 and 3, while the start-only form reverses from index 2
        ' to the end, turning 3, 4, 5 into 5, 4, 3.
        Assert.Equal({1, 3, 2, 4, 5}, ArrayHelper.ReverseRange({1, 2, 3, 4, 5}, 1, 2))
        Assert.Equal({1, 2, 5, 4, 3}, ArrayHelper.ReverseRange({1, 2, 3, 4, 5}, 2))
    End Sub

    <Fact>
    Public Sub XorOfArraysAndOfOneByte()
        ' Bytes are paired only up to the shorter length: 1 xor 3 = 2 and 2 xor 3 = 1, and the
        ' third byte is dropped.
        Assert.Equal(New Byte() {2, 1}, ArrayHelper.XorBytes(New Byte() {1, 2, 3}, New Byte() {3, 3}))
        Dim data As Byte() = {90, 0}
        ' The single-byte form changes the array in place and returns it: 90 xor 255 = 165 and 0
        ' xor 255 = 255.
        Assert.Same(data, ArrayHelper.XorBytes(data, CByte(255)))
        Assert.Equal(New Byte() {165, 255}, data)
        ' XorCopy returns a new array, so 165, 255 xor 255 yields 90, 0 while data is left as it
        ' was.
        Dim copy As Byte() = ArrayHelper.XorCopy(data, CByte(255))
        Assert.Equal(New Byte() {90, 0}, copy)
        Assert.Equal(New Byte() {165, 255}, data)
    End Sub

    <Fact>
    Public Sub SubArrayConcatAndRemoveAll()
        ' The end index is exclusive, so 3 to 5 gives indices 3 and 4; an end before the start
        ' yields an empty array rather than an error.
        Assert.Equal({4, 5}, ArrayHelper.SubArray({1, 2, 3, 4, 5}, 3, 5))
        Assert.Empty(ArrayHelper.SubArray({1, 2}, 2, 1))
        Assert.Equal({1, 2, 3}, ArrayHelper.ConcatArrays({1}, {2, 3}))
        Assert.Equal({2, 3}, ArrayHelper.RemoveAll({1, 2, 1, 3, 1}, 1))
        Assert.Equal("1, 2", ArrayHelper.ArrayToString({1, 2, 3}, 0, 2))
    End Sub

    <Fact>
    Public Sub CountAndNthIndexWithinARange()
        Dim items As Integer() = {1, 2, 1, 1, 2, 1}
        Assert.Equal(4, ArrayHelper.CountOf(items, 1))
        ' Indices 1 to 3 hold 2, 1, 1, which gives two 1s.
        Assert.Equal(2, ArrayHelper.CountOf(items, 1, 1, 3))
        ' n counts from 1: the third 1 is at index 3, and with only two 2s the third 2 gives -1.
        Assert.Equal(3, ArrayHelper.NthIndexOf(items, 1, 3))
        Assert.Equal(-1, ArrayHelper.NthIndexOf(items, 2, 3))
        ' The limit is inclusive: the first 2 is at index 1, which a limit of 0 misses.
        Assert.Equal(-1, ArrayHelper.IndexOfUpTo(items, 2, 0))
        Assert.Equal(1, ArrayHelper.IndexOfUpTo(items, 2, 1))
        ' Indices 2 to 5 include the 2 at index 4, but range 2 to 3 holds only 1s.
        Assert.Equal(4, ArrayHelper.IndexOfRange(items, 2, 2, 5))
        Assert.Equal(-1, ArrayHelper.IndexOfRange(items, 2, 2, 3))
    End Sub

    <Fact>
    Public Sub RemoveRangeAndRemoveAt()
        Dim items As String() = {"a", "b", "c", "d", "e"}
        ' Start and count: removing three items from index 1 shrinks the array passed in to a, e.
        ArrayHelper.RemoveRange(items, 1, 3)
        Assert.Equal({"a", "e"}, items)
        items = {"a", "b", "c"}
        ' A count past the end is clipped to the items that exist.
        ArrayHelper.RemoveRange(items, 1, 9)
        Assert.Equal({"a"}, items)
        ' Each tuple gives start, count and the letters left, covering a removal at the front, in
        ' the middle and just before the last item.
        For Each removal In {Tuple.Create(0, 2, "cdef"), Tuple.Create(2, 2, "abef"), Tuple.Create(4, 1, "abcdf")}
            items = {"a", "b", "c", "d", "e", "f"}
            ArrayHelper.RemoveRange(items, removal.Item1, removal.Item2)
            Assert.Equal(removal.Item3, String.Concat(items))
        Next
        Assert.Equal({"a", "c"}, ArrayHelper.RemoveAt({"a", "b", "c"}, 1))
        Assert.Equal({"b", "c"}, ArrayHelper.RemoveAt({"a", "b", "c"}, 0))
        ' Removing the only item gives an empty array, for reference and value types alike.
        Assert.Empty(ArrayHelper.RemoveAt({"a"}, 0))
        Assert.Empty(ArrayHelper.RemoveAt({7}, 0))
    End Sub

    <Fact>
    Public Sub AppendAndInsertItems()
        Dim items As Integer() = {1, 2}
        ' Only the given count of new items is appended (3 and 4); with Nothing the array still
        ' grows by that count, from 4 to 6.
        ArrayHelper.AppendItems(items, {3, 4, 5}, 2)
        Assert.Equal({1, 2, 3, 4}, items)
        ArrayHelper.AppendItems(items, Nothing, 2)
        Assert.Equal(6, items.Length)
        Dim letters As String() = {"a", "b", "c"}
        ArrayHelper.InsertItems(letters, {"x", "y"}, 1)
        Assert.Equal({"a", "x", "y", "b", "c"}, letters)
    End Sub

    <Fact>
    Public Sub CompressKeepsFirstOccurrences()
        Dim items As Integer() = {3, 1, 3, 2, 1}
        ' Later duplicates are dropped and first occurrences keep their order; CompressInPlace
        ' resizes the array passed in, while Compress returns a new one.
        ArrayHelper.CompressInPlace(items)
        Assert.Equal({3, 1, 2}, items)
        Assert.Equal({"b", "a"}, ArrayHelper.Compress({"b", "b", "a", "b"}))
    End Sub

    <Fact>
    Public Sub ContainsAllNeedsEveryItem()
        Assert.True(ArrayHelper.ContainsAll({1, 2, 3}, {3, 1}))
        Assert.False(ArrayHelper.ContainsAll({1, 2, 3}, {4}))
        ' Repeats count, so three 1s are not all contained in 1, 2.
        Assert.False(ArrayHelper.ContainsAll({1, 2}, {1, 1, 1}))
    End Sub

    <Fact>
    Public Sub PatternPositionForwardBackwardAndWithWildcards()
        Dim data As Integer() = {1, 2, 3, 4, 3, 4}
        Assert.Equal(2, ArrayHelper.PosOf(data, {3, 4}))
        ' The search starts at index 3, so the 3, 4 at index 2 is skipped and the one at index 4
        ' is found.
        Assert.Equal(4, ArrayHelper.PosOf(data, {3, 4}, 3))
        Assert.Equal(-1, ArrayHelper.PosOf(data, {4, 5}))
        ' A True mask entry lets that position match anything, so 9, 4 matches the 3, 4 at index
        ' 2.
        Assert.Equal(2, ArrayHelper.PosOf(data, {9, 4}, 0, True, {True, False}))
        ' False searches backward from the given index, so the later match at 4 is found before
        ' the one at 2.
        Assert.Equal(4, ArrayHelper.PosOf(data, {3, 4}, 5, False))
        Assert.Equal(0, ArrayHelper.PosOf(data, {1, 2}, 5, False))
        Assert.Equal(3, ArrayHelper.PosOf(data, {9, 3}, 5, False, {True, False}))
        Assert.Equal(-1, ArrayHelper.PosOf(data, {4, 1}, 5, False))
        Assert.Equal(0, ArrayHelper.PosOf({6, 2, 8, 2, 8, 4}, {6, 2}, 1, False))
        ' A backward search from 0 still tests index 0 itself.
        Assert.Equal(0, ArrayHelper.PosOf({6, 2, 8, 2, 8, 4}, {6}, 0, False))
    End Sub

    <Fact>
    Public Sub ShuffleKeepsTheItems()
        Dim items As Integer() = Enumerable.Range(1, 20).ToArray()
        ArrayHelper.Shuffle(items)
        ' The order is random, so only the set of items is compared.
        Assert.Equal(Enumerable.Range(1, 20), items.OrderBy(Function(i) i))
    End Sub

    <Fact>
    Public Sub FirstDifferenceOfTwoArrays()
        ' The result is the first index where the arrays differ, or -1 when they are equal; a
        ' shorter first array differs at its own length, 2.
        Assert.Equal(2, ArrayHelper.isGreaterThenOne({1, 2, 3}, {1, 2, 4}, 0))
        Assert.Equal(-1, ArrayHelper.isGreaterThenOne({1, 2, 3}, {1, 2, 3}, 0))
        Assert.Equal(2, ArrayHelper.isGreaterThenOne({1, 2}, {1, 2, 3}, 0))
        Assert.Equal(-1, ArrayHelper.isGreaterThenOne({0, 2}, {7, 2}, 0))
        ' By default a difference at index 0 reports -1, while False reports it as 0.
        Assert.Equal(0, ArrayHelper.isGreaterThenOne({0, 2}, {7, 2}, 0, False))
    End Sub
End Class
