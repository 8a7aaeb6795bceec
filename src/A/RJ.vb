Namespace A
''' <summary>
''' One download. Its state is set by the code that creates it; fs and I keep the saved file from
''' being opened when the download completes.
''' </summary>
Friend NotInheritable Class RJ
    Private state As PJ
    Friend fq As String = ""
    Friend fs As Boolean = False
    Friend I As Boolean = False

    Friend Sub New(ByVal state As PJ)
        Me.state = state
    End Sub

    Friend Function A() As PJ
        Return state
    End Function
End Class
End Namespace
