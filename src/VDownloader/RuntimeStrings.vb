Imports System.IO
Imports System.Text
Imports System.Reflection

Namespace VDownloader
''' <summary>
''' Reads strings from a byte table loaded from a manifest resource whose name is the assembly's
''' simple name written twice.
''' </summary>
Friend NotInheritable Class RuntimeStrings

    Shared Sub New()

        If s_Data Is Nothing Then
            Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly
            Dim s As Stream = executingAssembly.GetManifestResourceStream(executingAssembly.GetName().Name & executingAssembly.GetName().Name)
            s_Data = EmbeddedResourceReader.ReadBytes(s)
        End If
    End Sub

    ''' <summary>
    ''' index is a byte offset to a length prefix: a clear top bit gives a one-byte length, bits 10
    ''' give a 14-bit length in two bytes, and bits 11 give a 30-bit length in four; bytes 0x81 0x04
    ''' give 260 bytes, read as 130 UTF-16 characters.
    ''' </summary>
    Friend Shared Function GetString(ByVal index As Integer) As String

        Dim length As Integer = 0
        If ((s_Data(index) And 128) = 0) Then

            length = s_Data(index)
            index += 1
        ElseIf ((s_Data(index) And 64) = 0) Then

            length = ((s_Data(index) And 127) << 8)
            length = (length Or s_Data(index + 1))
            index += 2
        Else

            length = ((s_Data(index) And 63) << 24)
            length = (length Or (CInt(s_Data(index + 1)) << 16))
            length = (length Or (CInt(s_Data(index + 2)) << 8))
            length = (length Or s_Data(index + 3))
            index += 4
        End If

        If (length < 1) Then

            Return String.Empty
        End If

        ' Interning makes repeated lookups of the same text return one shared instance.
        Return String.Intern(Encoding.Unicode.GetString(s_Data, index, length))
    End Function

    ' Embeded resource
    Friend Shared ReadOnly s_Data() As Byte

End Class
End Namespace
