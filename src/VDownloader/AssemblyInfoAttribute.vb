<Assembly: VDownloader.AssemblyInfo("http:\\www.vendor.example")>

Namespace VDownloader
Public Class AssemblyInfoAttribute
    Inherits Attribute
    ''' <summary>
    ''' The constructor discards its argument, so the attribute carries no readable value.
    ''' </summary>
    Public Sub New(ByVal str As String)
    End Sub
End Class
End Namespace
