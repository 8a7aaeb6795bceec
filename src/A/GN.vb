Namespace A
''' <summary>
''' The hidden-string table under its short name; every call hands on to RuntimeStrings.
''' </summary>
Friend Module GN
    Friend Function A(ByVal index As Integer) As String
        Return VDownloader.RuntimeStrings.GetString(index)
    End Function
End Module
End Namespace
