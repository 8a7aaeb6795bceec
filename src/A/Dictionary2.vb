' Wraps Dictionary so reading a missing key returns the value type's default instead of throwing,
' and assigning to a missing key adds it instead of failing.
Namespace A

    Friend NotInheritable Class Dictionary2(Of T0, T1) : Inherits Dictionary(Of T0, T1)


        Default Friend Property Item(ByVal key As T0) As T1
            Get
                Return If(MyBase.ContainsKey(key),
                           MyBase.Item(key),
                           Nothing)
            End Get

            Set(ByVal value As T1)

                If MyBase.ContainsKey(key) Then
                    MyBase.Item(key) = value
                Else
                    MyBase.Add(key, value)
                End If
            End Set
        End Property

    End Class

End Namespace
