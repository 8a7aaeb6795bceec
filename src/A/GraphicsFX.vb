' Gathers process-wide facts once, when the module is first used: OS version flags, elevation,
' executable paths, assembly identity and screen DPI scaling. It also offers helpers to restart or
' exit the app, launch processes, read embedded resources and pick fonts. The constructor calls
' GetMonospaceFont before it assigns the font-availability fields, so the reset values that follow
' replace anything that first call found. GetMonospaceFont reads the shared monospace setting and
' may rewrite and save it. RestartApp and RestartAppElevated finish through ExitApp when asked to
' exit.
Namespace A
    Friend Module GraphicsFX

        ''' <summary>
        ''' Ratio of the screen DPI to 96 on each axis, e.g. 144 DPI gives 1.5; it stays 1 when the
        ''' DPI probe in the constructor fails.
        ''' </summary>
        Friend HidpiScalingW, _
               HidpiScalingH As Single
        ''' <summary>
        ''' Read from Environment.OSVersion; only IsVistaOrHigher also checks for the NT platform,
        ''' the other two compare the version alone.
        ''' </summary>
        Friend IsVistaOrHigher, _
               IsWin7OrHigher, _
               IsWin8OrHigher As Boolean
        ''' <summary>
        ''' Computed once at startup by IsUserAdministrator; later role changes are not reflected.
        ''' </summary>
        Friend AppIsElevated As Boolean
        Friend CurrentProcess As Process
        ''' <summary>
        ''' All derived from Application.ExecutablePath; AppFileName is also part of the mutex name
        ''' used by isOtherDblInstance.
        ''' </summary>
        Friend AppFilePath As String
        Friend AppFileDirectoryPath As String
        Friend AppFileName As String
        Friend AppName As String

        ''' <summary>
        ''' GetFromResource reads from AppAsm whenever no other assembly is passed.
        ''' </summary>
        Friend AppDmn As AppDomain
        Friend AppAsm As Reflection.Assembly
        Friend AppAsmName As Reflection.AssemblyName
        ''' <summary>
        ''' Stored in a field so the mutex made by isOtherDblInstance stays referenced after that
        ''' call returns.
        ''' </summary>
        Private _AppMutEx As Threading.Mutex

        ''' <summary>
        ''' Font family name of the default monospace font
        ''' </summary>
        ''' <remarks></remarks>
        Friend DefaultFontFamilyName As String

        ''' <summary>
        ''' Filled by the one-time family scans in GetMonospaceFont; each Inited flag stops its scan
        ''' from repeating, and a successful scan replaces the family name with the installed
        ''' family's exact name.
        ''' </summary>
        Friend MonospaceFont0Avail As Boolean
        Private MonospaceFont2Avail, _
                MonospaceFont0Inited, _
                MonospaceFont2Inited As Boolean
        Private MonospaceFont0FamilyName, _
                MonospaceFont2FamilyName As String

        Sub New()
            HidpiScalingW = 1
            HidpiScalingH = 1
            IsVistaOrHigher = Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6
            IsWin7OrHigher = Environment.OSVersion.Version >= New Version(6, 1)
            IsWin8OrHigher = Environment.OSVersion.Version >= New Version(6, 2)

            AppIsElevated = IsUserAdministrator()
            CurrentProcess = Process.GetCurrentProcess()
            AppFilePath = Application.ExecutablePath
            AppFileDirectoryPath = IO.Path.GetDirectoryName(AppFilePath)
            AppFileName = IO.Path.GetFileName(Application.ExecutablePath)
            AppName = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)

            AppDmn = AppDomain.CurrentDomain
            AppAsm = Reflection.Assembly.GetExecutingAssembly()
            AppAsmName = AppAsm.GetName()

            ' This runs before the assignments below, so whatever scan it triggers is undone by
            ' the resets and repeats on the next GetMonospaceFont call; Using disposes the probe
            ' font once its family name is kept.
            Using defaultFont As Font = GetMonospaceFont(-1)
                DefaultFontFamilyName = defaultFont.FontFamily.Name
            End Using

            ' Configuration for pre-assigned monospace fonts
            MonospaceFont0Avail = False
            MonospaceFont2Avail = False
            MonospaceFont0Inited = False
            MonospaceFont2Inited = False
            MonospaceFont0FamilyName = "BBToolbox"
            MonospaceFont2FamilyName = "FiraCode"

            ' DPI is read from the window handle of a throwaway button; any exception leaves both
            ' scales at 1, and Finally disposes whatever was created.
            Dim btn As Button = Nothing
            Dim defaultDpi As Int32 = 96
            Dim grfx As Graphics = Nothing
            Try
                btn = New Button
                grfx = Graphics.FromHwnd(btn.Handle)
                ' Example: 120 DPI on both axes gives 1.25 for width and height.
                HidpiScalingW = grfx.DpiX / defaultDpi
                HidpiScalingH = grfx.DpiY / defaultDpi
            Catch
            Finally
                If grfx IsNot Nothing Then grfx.Dispose()
                If btn IsNot Nothing Then btn.Dispose()
            End Try
        End Sub
        ''' <summary>
        ''' Returns bytes of from embeded RCDATA resource 
        ''' NOTE: No Exception used for non-existing file or zero length
        ''' </summary>
        ''' <param name="resName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function GetFromResource(ByVal resName As String, Optional ByVal asm As Reflection.Assembly = Nothing) As Byte()
            ' Input Stream
            Dim r As Byte()
            ' A missing resource returns an empty array instead of raising an error.
            Using resStream As IO.Stream = If(asm Is Nothing, AppAsm, asm).GetManifestResourceStream(resName)
                If resStream Is Nothing Then Return New Byte() {}
                ' The buffer length equals the stream length; a zero-length resource gives ReDim
                ' r(-1), which is an empty array.
                ReDim r(CInt(resStream.Length - 1))
                resStream.Read(r, 0, r.Length)
            End Using
            Return r

        End Function

        ''' <summary>
        ''' When several processes share the name, the first element returned by GetProcessesByName
        ''' decides which Id is returned; -1 means none is running.
        ''' </summary>
        Friend Function GetProcessId(ByVal pname As String) As Integer
            ' Get all instances of the process running on local machine
            Dim AllProcesses() As Process = Process.GetProcessesByName(pname)
            If AllProcesses Is Nothing OrElse AllProcesses.Length = 0 Then Return -1
            Return AllProcesses(0).Id
        End Function
        ''' <summary>
        ''' Creating the named mutex with initial ownership reports whether this call created it: if
        ''' so it is released at once and False is returned, otherwise another instance already made
        ''' that name and True is returned. Copies with a different file name use a different name
        ''' and are not detected.
        ''' </summary>
        Friend Function isOtherDblInstance() As Boolean
            ' Check for other (possible duplicate application
            Dim cr As Boolean
            _AppMutEx = New Threading.Mutex(True, "UniqueAppIDD" & AppFileName, _
                                            cr)
            If cr Then _AppMutEx.ReleaseMutex()
            Return Not cr
        End Function
        Friend Sub RestartApp(Optional ByVal runElevated As Boolean = False,
                              Optional ByVal saveSettings As Boolean = False,
                              Optional ByVal exitCurrent As Boolean = True,
                              Optional ByVal argHash As String = Nothing,
                              Optional ByVal FC As FormClosingEventHandler = Nothing)
            ' Starts a fresh copy of the executable in the current working directory. If
            ' Process.Start throws, for example because the elevation prompt is declined, it
            ' returns and the current instance keeps running.
            Dim ps As New Diagnostics.ProcessStartInfo
            ' Shell execution is what makes the runas verb and the error dialog take effect.
            ps.UseShellExecute = True
            ps.WorkingDirectory = Environment.CurrentDirectory
            ps.FileName = AppFilePath
            ps.ErrorDialog = True


            If runElevated Then ps.Verb = "runas"
            If Not String.IsNullOrEmpty(argHash) Then ps.Arguments = argHash

            Try
                Process.Start(ps)
            Catch
                Return
            End Try

            If exitCurrent Then ExitApp(0, FC)
        End Sub
        Friend Sub RestartAppElevated(Optional ByVal saveSettings As Boolean = False,
                                      Optional ByVal exitCurrent As Boolean = True,
                                      Optional ByVal argHash As String = Nothing,
                                      Optional ByVal FC As FormClosingEventHandler = Nothing)
            ' Nothing is started unless IsVistaOrHigher is set, so on older systems the current
            ' instance simply continues.
            If Not IsVistaOrHigher Then Return

            RestartApp(True, saveSettings, exitCurrent, argHash, FC)
        End Sub
        Friend Sub ExitApp(Optional ByVal ExitCode As Integer = 0, _
                           Optional ByVal FC As FormClosingEventHandler = Nothing)
            ' FC is invoked with no sender and an ApplicationExitCall reason so the caller can
            ' save state; any exception it throws is ignored so the exit still happens.
            If Not FC Is Nothing Then
                Try
                    FC.Invoke(Nothing, New FormClosingEventArgs(CloseReason.ApplicationExitCall, False))
                Catch
                End Try
            End If

            ' With a message loop running, Application.Exit closes forms normally and ExitCode is
            ' not used; without one, the process ends at once with ExitCode.
            If Application.MessageLoop Then
                Application.Exit()
            Else
                Environment.Exit(ExitCode)
            End If

        End Sub

        ''' <summary>
        ''' Checks the elevation
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function IsUserAdministrator() As Boolean
            Dim isAdmin As Boolean = False
            ' Any failure to get the identity or check the role counts as not elevated.
            Try
                Dim identity = Security.Principal.WindowsIdentity.GetCurrent()
                Dim principal = New Security.Principal.WindowsPrincipal(identity)
                isAdmin = principal.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
            Catch
                isAdmin = False
            End Try
            Return isAdmin
        End Function

        Friend Sub RunAsAdministrator(ByVal filename As String, ByVal args As String)
            Dim startInfo As New Diagnostics.ProcessStartInfo
            startInfo.Verb = "runas"
            startInfo.FileName = filename
            startInfo.Arguments = args
            ' A launch failure, such as a declined elevation prompt, shows an error box with the
            ' exception message instead of propagating.
            Try
                Process.Start(startInfo)
            Catch ex As Exception
                MessageBox.Show("The application '" & filename & "' could not be started. " & ex.Message & ".", VDownloader.ApplicationInterface.GetProductTitle(False, True, False), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Returns monospace font instance for the configured font
        ''' </summary>
        ''' <param name="size">Font heigth</param>
        ''' <returns>Font instance</returns>
        ''' <remarks></remarks>
        Friend Function GetMonospaceFont(Optional ByVal size As Single = -1) As Font

            ' Setting values 0 and 2 select scanned font families and 1 the generic monospace
            ' family. A size of -1 uses the saved point size; both paths clamp to 6..16, so 20
            ' becomes 16 and 4 becomes 6. The value read at entry is kept to decide later whether
            ' to save.
            Dim origMonoFont As Int32 = JaldeDor.CommonSettings.Default.MonospaceFont,
                r As Font = Nothing, sizeInner As Single
            If size = -1 Then
                sizeInner = Math.Min(Math.Max(CSng(JaldeDor.CommonSettings.Default.MonospaceFontSizePt), 6), 16)

            Else
                sizeInner = Math.Min(Math.Max(size, 6), 16)
            End If

            Select Case JaldeDor.CommonSettings.Default.MonospaceFont
                Case 0
                    ' Scans installed families once for a case-insensitive name prefix and keeps
                    ' the exact installed name for later calls.
                    If Not MonospaceFont0Inited Then
                        For i As Int32 = 0 To FontFamily.Families.Length - 1
                            If FontFamily.Families(i).Name.ToLower.StartsWith("bbtoolbox") Then
                                MonospaceFont0Avail = True
                                MonospaceFont0FamilyName = FontFamily.Families(i).Name
                                Exit For
                            End If
                        Next
                        ' fire one-time initialization flag
                        MonospaceFont0Inited = True
                    End If
                    If MonospaceFont0Avail Then

                        If JaldeDor.CommonSettings.Default.MonospaceFont <> 0 Then JaldeDor.CommonSettings.Default.MonospaceFont = 0
                        r = New Font(MonospaceFont0FamilyName, sizeInner)

                    End If
                Case 2
                    If Not MonospaceFont2Inited Then
                        For i As Int32 = 0 To FontFamily.Families.Length - 1
                            If FontFamily.Families(i).Name.ToLower.StartsWith("firacode") Then
                                MonospaceFont2Avail = True
                                MonospaceFont2FamilyName = FontFamily.Families(i).Name
                                Exit For
                            End If
                        Next
                        ' fire one-time initialization flag
                        MonospaceFont2Inited = True
                    End If
                    If MonospaceFont2Avail Then
                        If JaldeDor.CommonSettings.Default.MonospaceFont <> 2 Then JaldeDor.CommonSettings.Default.MonospaceFont = 2
                        r = New Font(MonospaceFont2FamilyName, sizeInner)

                    Else
                        ' Try to default to monospace font 0
                        If MonospaceFont0Avail Then
                            ' Reached only if an earlier Case 0 scan set MonospaceFont0Avail; this
                            ' branch never scans for family 0 itself, and it switches the setting
                            ' to 0.
                            If JaldeDor.CommonSettings.Default.MonospaceFont <> 0 Then JaldeDor.CommonSettings.Default.MonospaceFont = 0
                            r = New Font(MonospaceFont0FamilyName, sizeInner)
                        End If
                    End If


            End Select


            ' Any path without a font ends here, including setting values other than 0 and 2, so
            ' the function always returns a font and the setting becomes 1.
            If r Is Nothing Then
                ' Try generic monospace
                If JaldeDor.CommonSettings.Default.MonospaceFont <> 1 Then JaldeDor.CommonSettings.Default.MonospaceFont = 1
                r = New Font(FontFamily.GenericMonospace, sizeInner)

            End If
            ' Saves only when a fallback changed the setting, e.g. 2 with its family missing and
            ' family 0 unavailable becomes 1 and is saved.
            If JaldeDor.CommonSettings.Default.MonospaceFont <> origMonoFont Then JaldeDor.CommonSettings.Default.Save()


            Return r

        End Function

        Friend Function GetFont(ByVal fontName As String, ByVal desiredFontName As String,
                                ByVal size As Single,
                                ByVal styling As FontStyle) As Font
            ' Return base font
            Dim fname As String = fontName.ToLower, fFamilyName As String = desiredFontName
            ' The first installed family whose lowercase name starts with the lowercase fontName
            ' wins; with no match, desiredFontName is passed to Font unchanged.
            For i As Int32 = 0 To FontFamily.Families.Length - 1
                If FontFamily.Families(i).Name.ToLower.StartsWith(fname) Then
                    fFamilyName = FontFamily.Families(i).Name
                    Exit For
                End If
            Next

            Return New Font(fFamilyName, size, styling)

        End Function

        ''' <summary>
        ''' Opens the file or address with its associated program and minimizes the owner form
        ''' </summary>
        ''' <param name="fpath">Path of the file to open</param>
        ''' <param name="ownerForm">Form to minimize</param>
        ''' <param name="minimizeOwner">True to minimize the owner form</param>
        ''' <remarks></remarks>
        Friend Sub RunProcOpen(ByVal fpath As String, _
                           Optional ByVal ownerForm As Form = Nothing, _
                           Optional ByVal minimizeOwner As Boolean = True)
            ' A null or empty path does nothing.
            If String.IsNullOrEmpty(fpath) Then Return

            ' This call is outside the Try, so a launch failure propagates to the caller and the
            ' owner form is not minimized.
            Process.Start(fpath)


            ' Minimize the mainform
            Try
                ' Minimizes only when asked, when an owner is given and when it is not already
                ' minimized; exceptions here are swallowed.
                If minimizeOwner AndAlso _
                    Not ownerForm Is Nothing AndAlso _
                    ownerForm.WindowState <> FormWindowState.Minimized Then _
                        ownerForm.WindowState = FormWindowState.Minimized
            Catch enO As Exception
            End Try

        End Sub

    End Module
End Namespace
