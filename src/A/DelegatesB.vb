' Declares generic delegates for two-argument and one-argument functions with a typed result.
Namespace A

Friend Delegate Function WK(Of A, T1, T2)(ByVal aPar1 As A, ByVal aParB As T1) As T2

Friend Delegate Function XK(Of A, T1)(ByVal aPar As A) As T1

End Namespace
