Namespace A
''' <summary>
''' One download. Its state is set by the code that creates it; fs and I keep the saved file from
''' being opened when the download completes.
''' </summary>
Friend NotInheritable Class Download
    Private currentState As PJ
    Friend FilePath As String = ""
    Friend fs As Boolean = False
    Friend I As Boolean = False

    Friend Sub New(ByVal state As PJ)
        currentState = state
    End Sub

    Friend Function State() As PJ
        Return currentState
    End Function
End Class
End Namespace
