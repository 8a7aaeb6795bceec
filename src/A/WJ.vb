Namespace A
''' <summary>
''' Declares no members, so an instance carries no state or behaviour of its own.
''' </summary>
Friend NotInheritable Class WJ
End Class
End Namespace
