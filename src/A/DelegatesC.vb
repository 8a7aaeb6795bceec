' Declares parameterless delegates returning a generic value or a Boolean.
Namespace A

Friend Delegate Function YK(Of A)() As A

Friend Delegate Function ZK() As Boolean

End Namespace
