Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace VDownloader
Friend NotInheritable Class StrongNameVerifier

    <DllImport("mscoree.dll", EntryPoint:="StrongNameSignatureVerificationEx", CharSet:=CharSet.Unicode)> _
    Friend Shared Function StrongNameSignatureVerificationEx(ByVal filePath As String, _
    <MarshalAs(UnmanagedType.U1)> ByVal forceVerification As Boolean, _
    <MarshalAs(UnmanagedType.U1)> ByRef wasVerified As Boolean) _
        As Boolean
    End Function

    ''' <summary>
    ''' Throws unless the executing assembly's public key token matches the stored Base64 token and
    ''' the runtime confirms its strong-name signature; any exception along the way, including a
    ''' token mismatch, only leaves verified False.
    ''' </summary>
    Friend Shared Sub Verify()

        Dim verified As Boolean = False

        Try
            ' no exceptions here since we return false ie fail on any exception
            Dim publicKeyTokenStringBase64 As String = RuntimeStrings.GetString(27471)

            If ((publicKeyTokenStringBase64 IsNot Nothing AndAlso (publicKeyTokenStringBase64.Length > 0))) Then
                Dim publicKeyTokenBytes() As Byte = Convert.FromBase64String(publicKeyTokenStringBase64)
                If (publicKeyTokenBytes IsNot Nothing) Then
                    Dim publicKeyToken() As Byte = _
                        Assembly.GetExecutingAssembly().GetName.GetPublicKeyToken()

                    ' Compared byte by byte over the stored token's length; if the actual token is
                    ' shorter, the comparison throws and counts as failure.
                    For i As Integer = 0 To publicKeyTokenBytes.Length - 1
                        If (publicKeyTokenBytes(i) <> publicKeyToken(i)) Then
                            Throw New Exception
                        End If
                    Next
                End If
            End If

            Dim wasVerified As Boolean = False
            ' Success requires both the returned result and wasVerified to be True.
            Dim signatureValid As Boolean = StrongNameSignatureVerificationEx(Assembly.GetExecutingAssembly().Location, True, wasVerified)

            verified = If(wasVerified = False, False, signatureValid)
        Catch
        End Try


        If Not verified Then

            ' The message wraps the assembly's simple name between two stored strings, and it is
            ' thrown outside the Try, so it reaches the caller.
            Dim errorMessage As String = RuntimeStrings.GetString(27496) & Assembly.GetExecutingAssembly().GetName.Name & RuntimeStrings.GetString(27579)
            Throw New Exception(errorMessage)
        End If
    End Sub
End Class
End Namespace
