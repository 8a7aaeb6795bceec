Imports System.Reflection
Imports System.IO

Namespace VDownloader
''' <summary>
''' Serves resource lookups from a single assembly image stored as a manifest resource named exactly
''' like this assembly's simple name.
''' </summary>
Friend NotInheritable Class ResourceAssemblyResolver

    ''' <summary>
    ''' Runs before Register or the handler first touches the class, so the embedded assembly is
    ''' loaded through EmbeddedResourceReader before any resource request is answered.
    ''' </summary>
    Shared Sub New()
        If s_EmbeddedAssembly IsNot Nothing Then Return

        Dim myAssembly As Assembly = Assembly.GetExecutingAssembly()
        Dim myName As String = myAssembly.GetName().Name

        For Each resourceName As String In myAssembly.GetManifestResourceNames
            If (myName = resourceName) Then
                Dim s As Stream = myAssembly.GetManifestResourceStream(myName)
                Dim assemblyData() As Byte = EmbeddedResourceReader.ReadBytes(s)
                s_EmbeddedAssembly = Assembly.Load(assemblyData)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each call adds another handler, so calling it twice attaches the handler twice.
    ''' </summary>
    Friend Shared Sub Register()
        AddHandler AppDomain.CurrentDomain.ResourceResolve, AddressOf OnResourceResolve
    End Sub

    ''' <summary>
    ''' Answers only the names that the embedded assembly actually contains; when no embedded
    ''' assembly is loaded it returns Nothing.
    ''' </summary>
    Private Shared Function OnResourceResolve( _
           ByVal sender As Object, ByVal e As System.ResolveEventArgs) _
           As System.Reflection.Assembly
        If (s_EmbeddedAssembly IsNot Nothing) Then
            For Each resourceName As String In s_EmbeddedAssembly.GetManifestResourceNames
                If (resourceName = e.Name) Then
                    Return s_EmbeddedAssembly
                End If
            Next

            Return Nothing
        End If

        Return s_EmbeddedAssembly
    End Function

    ' Embeded assembly
    Private Shared ReadOnly s_EmbeddedAssembly As System.Reflection.Assembly
End Class

End Namespace
