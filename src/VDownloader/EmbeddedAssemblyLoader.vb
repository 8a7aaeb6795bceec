Imports System.IO
Imports System.Text
Imports System.Reflection

Namespace VDownloader
''' <summary>
''' Resolves assemblies from manifest resources on demand, and writes some resources out as files
''' beside the executing assembly, using a name table decoded in Initialize.
''' </summary>
Friend NotInheritable Class EmbeddedAssemblyLoader

	''' <summary>
	''' Maps a requested assembly display name to the Assembly already loaded for it, so repeated
	''' resolve requests load each resource only once.
	''' </summary>
	Private Shared ReadOnly s_LoadedAssemblies As New Hashtable
	''' <summary>
	''' Maps an assembly name from the decoded table to the manifest resource that holds its image.
	''' </summary>
	Private Shared ReadOnly s_AssemblyResources As New Hashtable

    ''' <summary>
    ''' Must run before the first resolve that needs an embedded assembly; the handler is attached
    ''' only after s_AssemblyResources is filled.
    ''' </summary>
    Friend Shared Sub Initialize()

        ' Variable declaration block so that we can obfuscate it
        Dim localAssembies_obfus As String = "ﾸﾪﾶ" & ChrW(&HFFD1) & "ﾫﾐﾐﾓﾬﾋﾍﾖﾏﾭﾚﾑﾛﾚﾍﾚﾍ" & ChrW(&HFFD1) & "ﾩﾖﾌﾋﾞￓ" & ChrW(&HFFDF) & "ﾩﾚﾍﾌﾖﾐﾑￂￎ" & ChrW(&HFFD1) & "ￏ" & ChrW(&HFFD1) & "ￏ" & ChrW(&HFFD1) & "ￏￓ" & ChrW(&HFFDF) & "ﾼﾊﾓﾋﾊﾍﾚￂﾑﾚﾊﾋﾍﾞﾓￓ" & ChrW(&HFFDF) & "ﾯﾊﾝﾓﾖﾜﾴﾚﾆﾫﾐﾔﾚﾑￂﾛￎﾙﾜﾝﾛﾝﾚￌﾜￋ" & ChrW(&HFFC9) & "ﾚ" & ChrW(&HFFC9) & "ￏﾞￜￜ" & ChrW(&HFFC9) & "ﾕﾆﾰﾹￎﾋﾦﾓﾹﾳﾚﾌﾹￏﾥﾞﾴﾎﾾﾓﾮￂￂￜￜﾪﾋﾖﾓ" & ChrW(&HFFD1) & "ﾱﾚﾋ" & ChrW(&HFFD1) & "ﾶﾯﾷﾚﾞﾛﾚﾍﾌￓ" & ChrW(&HFFDF) & "ﾩﾚﾍﾌﾖﾐﾑￂￎ" & ChrW(&HFFD1) & "ￏ" & ChrW(&HFFD1) & "ￏ" & ChrW(&HFFD1) & "ￏￓ" & ChrW(&HFFDF) & "ﾼﾊﾓﾋﾊﾍﾚￂﾑﾚﾊﾋﾍﾞﾓￓ" & ChrW(&HFFDF) & "ﾯﾊﾝﾓﾖﾜﾴﾚﾆﾫﾐﾔﾚﾑￂﾛￎﾙﾜﾝﾛﾝﾚￌﾜￋ" & ChrW(&HFFC9) & "ﾚ" & ChrW(&HFFC9) & "ￏﾞￜￜﾌￌﾙﾕﾭﾳﾪﾙﾨﾵￎﾳﾛﾆￔﾵￏￆﾩﾘﾭﾮￂￂￜￜ"
        Dim localAssembliesCharArray() As Char = localAssembies_obfus.ToCharArray

        ' Each character is decoded by inverting all 16 bits of its code, which turns the literal
        ' back into a separator-delimited table.
        For i As Integer = 0 To localAssembliesCharArray.Length - 1
            localAssembliesCharArray(i) = ChrW(Not AscW(localAssembliesCharArray(i)) And &HFFFF)
        Next

        localAssembies_obfus = New String(localAssembliesCharArray)

        ' The table is read as pairs: an even entry is a name, and the entry after it is the
        ' resource name for that name.
        Dim assemblyEntries() As String = localAssembies_obfus.Split(New String() {RuntimeStrings.GetString(27463)}, StringSplitOptions.RemoveEmptyEntries)

        If assemblyEntries IsNot Nothing AndAlso assemblyEntries.Length >= 0 Then

            For entryIndex As Integer = 0 To assemblyEntries.Length - 1 Step 2

                ' Resources whose name starts with this prefix are written to disk instead of
                ' being registered for resolving.
                If assemblyEntries(entryIndex + 1).StartsWith(RuntimeStrings.GetString(27468)) Then

                    Try
                        Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly
                        Dim resPublicName As String = Path.Combine(Path.GetDirectoryName(executingAssembly.Location), assemblyEntries(entryIndex))

                        ' An existing file is left untouched, and any failure while writing is
                        ' swallowed, so the loop goes on to the next pair.
                        If Not File.Exists(resPublicName) Then

                            For Each manifestResourceName As String In executingAssembly.GetManifestResourceNames()

                                If (manifestResourceName = assemblyEntries(entryIndex + 1)) Then

                                    Dim resourceStream As Stream = executingAssembly.GetManifestResourceStream(manifestResourceName)
                                    Dim resourceData As Byte() = EmbeddedResourceReader.ReadBytes(resourceStream)

                                    Using fs As New FileStream(resPublicName, FileMode.Create, FileAccess.Write)

                                        fs.Write(resourceData, 0, resourceData.Length)
                                    End Using

                                    resourceStream.Close()
                                End If
                            Next
                        End If
                    Catch
                    End Try
                Else
                    s_AssemblyResources(assemblyEntries(entryIndex)) = assemblyEntries(entryIndex + 1)
                End If
            Next
        End If

        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf AppDomain_AssemblyResolve
    End Sub

    ''' <summary>
    ''' Returns Nothing when no table entry matches, so the runtime's normal load failure follows.
    ''' </summary>
    Private Shared Function AppDomain_AssemblyResolve(sender As Object, args As ResolveEventArgs) As Assembly
        Dim loadedAssembly As Assembly = Nothing
        Dim requestedName As String = args.Name
        Dim resourceName As String = String.Empty

        For Each wantedAssembly As String In s_AssemblyResources.Keys

            ' A table key matches when it begins with the full requested display name, and only
            ' the first matching key is used.
            If wantedAssembly.StartsWith(requestedName) Then

                loadedAssembly = TryCast(s_LoadedAssemblies(requestedName), Assembly)

                If Not loadedAssembly Is Nothing Then

                    Return loadedAssembly
                End If

                resourceName = TryCast(s_AssemblyResources(wantedAssembly), String)
                Exit For
            End If
        Next

        ' Stays empty when no key matched or the matched key maps to an empty resource name.
        If resourceName.Length = 0 Then

            Return Nothing
        End If

        Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly

        For Each manifestResourceName As String In executingAssembly.GetManifestResourceNames()

            If (manifestResourceName = resourceName) Then

                Dim assemblyStream As Stream = executingAssembly.GetManifestResourceStream(manifestResourceName)
                Dim assemblyData As Byte() = EmbeddedResourceReader.ReadBytes(assemblyStream)
                assemblyStream.Close()
                Dim symbolData As Byte() = Nothing

                ' Now check if we have a .PDB file in our Resource file
                Try
                    ' The symbol resource name is the assembly resource name plus a fixed suffix.
                    resourceName = resourceName & RuntimeStrings.GetString(25704)

                    For Each pdbassembly As String In executingAssembly.GetManifestResourceNames()

                        If (pdbassembly = resourceName) Then
                            Dim p As Stream = executingAssembly.GetManifestResourceStream(pdbassembly)

                            symbolData = EmbeddedResourceReader.ReadBytes(p)
                            p.Close()
                        End If
                    Next
                Catch
                    ' eat exception as it means no PDB is stored in our Resource file
                End Try

                If (symbolData Is Nothing) Then
                    loadedAssembly = Assembly.Load(assemblyData)
                Else

                    ' If loading with symbols throws, the image is loaded again without them.
                    Try
                        loadedAssembly = Assembly.Load(assemblyData, symbolData)
                    Catch
                        loadedAssembly = Assembly.Load(assemblyData)
                    End Try
                End If

                ' Cached under the requested name, which is the key checked at the top of later
                ' calls.
                s_LoadedAssemblies(requestedName) = loadedAssembly
                Return loadedAssembly
            End If
        Next

        Return Nothing
    End Function

End Class
End Namespace
