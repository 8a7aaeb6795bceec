Namespace A
''' <summary>
''' Cell options read by ListViewEx.OnDrawSubItem from a sub-item's Tag.
''' </summary>
Friend NotInheritable Class CellOptions
    Friend Tag As Object
    Friend Image As Image
    Friend TextEllipsisPath As Boolean = False
    Friend Value As Integer = 0
    Friend IsActive As Boolean = True
    Friend IsFinished As Boolean = False
    Friend ShowBar As Boolean = False

    Public Sub New()
    End Sub
End Class
End Namespace
