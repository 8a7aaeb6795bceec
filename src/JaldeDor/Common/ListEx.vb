' A serializable List with two bulk-add helpers: AddHeavy appends every argument, while AddIfNN
' skips any that are Nothing.
Namespace JaldeDor.Common

    <System.Serializable()> _
    Public NotInheritable Class ListEx(Of T) : Inherits List(Of T)

        Public Sub AddHeavy(ByVal ParamArray items As T())
            MyBase.AddRange(items)
        End Sub

        Public Sub AddIfNN(ByVal ParamArray items As T())
            For i As Integer = 0 To items.Length - 1
                If Not items(i) Is Nothing Then MyBase.Add(items(i))
            Next
        End Sub

    End Class

End Namespace
