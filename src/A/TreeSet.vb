' Defines a plain key/value holder, comparers declared over it, and a generic comparer that
' inverts the natural order.
Namespace A
    Friend NotInheritable Class TreeSet(Of T0, T1)
        Friend Key As T0
        Friend Value As T1
    End Class

    Partial Friend NotInheritable Class IntegerStringComparer : Implements IComparer(Of TreeSet(Of Integer, String))
    End Class

    Partial Friend NotInheritable Class IntegerStringReverseComparer : Implements IComparer(Of TreeSet(Of Integer, String))
    End Class

    Friend NotInheritable Class ReverseComparer(Of T As IComparable(Of T)) : Implements IComparer(Of T)
        Public Function Compare(ByVal x As T, ByVal y As T) As Integer Implements System.Collections.Generic.IComparer(Of T).Compare
            ' Negating CompareTo sorts larger items first, e.g. 3 before 1; if either side is
            ' Nothing the two count as equal.
            If x IsNot Nothing AndAlso y IsNot Nothing Then Return -x.CompareTo(y)
            Return 0
        End Function
    End Class

End Namespace
