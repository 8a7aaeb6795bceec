' Declares two parameterless delegates: an Integer-returning function and a procedure.
Namespace A

Friend Delegate Function AL() As Integer
Friend Delegate Sub VK()

End Namespace
