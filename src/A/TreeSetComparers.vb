Namespace A
    Partial Friend NotInheritable Class IntegerStringComparer
        ''' <summary>
        ''' Orders entries by Key ascending and ignores Value, so entries with equal keys compare as
        ''' 0 and List.Sort may leave them in any order.
        ''' </summary>
        Public Function Compare(ByVal x As TreeSet(Of Integer, String), ByVal y As TreeSet(Of Integer, String)) As Integer Implements IComparer(Of TreeSet(Of Integer, String)).Compare
            Return x.Key.CompareTo(y.Key)
        End Function
    End Class

    Partial Friend NotInheritable Class IntegerStringReverseComparer
        Public Function Compare(ByVal x As TreeSet(Of Integer, String), ByVal y As TreeSet(Of Integer, String)) As Integer Implements IComparer(Of TreeSet(Of Integer, String)).Compare
            ' Swapping the operands gives descending order, e.g. keys 3 and 7 return a positive
            ' value so 7 sorts first.
            Return y.Key.CompareTo(x.Key)
        End Function
    End Class
End Namespace
