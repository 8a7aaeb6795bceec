''' <summary>
''' GraphicsFX: the single-instance check, fonts, embedded resources, process ids and opening a
''' file with its program.
''' </summary>
<Collection("UI")>
Public Class GraphicsFXTests

    <Fact>
    Public Sub SecondInstanceCheckSeesTheFirst()
        ' The second call sees the state the first one left, so the order of these two asserts
        ' matters.
        Assert.False(GraphicsFX.isOtherDblInstance())
        Assert.True(GraphicsFX.isOtherDblInstance())
    End Sub

    <Fact>
    Public Sub FontFallsBackToTheWantedName()
        ' An unknown family still gives a font whose OriginalFontName is the wanted name, and the
        ' size of 11 and the bold style are kept.
        Using font As Font = GraphicsFX.GetFont("no-such-family", "Wanted Family", 11, FontStyle.Bold)
            Assert.Equal("Wanted Family", font.OriginalFontName)
            Assert.Equal(11.0F, font.Size)
            Assert.True(font.Bold)
        End Using
        Dim installed As String = FontFamily.Families(0).Name
        ' The first three letters of an installed family, upper-cased, are enough to resolve that
        ' family.
        Using font As Font = GraphicsFX.GetFont(installed.Substring(0, 3).ToUpper(), "Wanted Family", 9, FontStyle.Regular)
            Assert.Equal(installed, font.Name)
        End Using
    End Sub

    <Fact>
    Public Sub MonospaceFontIsClampedAndFallsBackToSettingOne()
        ' These settings are shared and saved, so the original size is restored and saved again in
        ' Finally.
        Dim settings = JaldeDor.CommonSettings.Default
        Dim size As Integer = settings.MonospaceFontSizePt
        Try
            ' A size of 20 pt is clamped to 16, and a font setting of 0 falls back to the generic
            ' monospace family and is changed to 1; Reload still reads 1, so the change was saved.
            settings.MonospaceFont = 0
            settings.MonospaceFontSizePt = 20
            Using font As Font = GraphicsFX.GetMonospaceFont()
                Assert.Equal(16.0F, font.Size)
                Assert.Equal(FontFamily.GenericMonospace.Name, font.FontFamily.Name)
            End Using
            Assert.Equal(1, settings.MonospaceFont)
            settings.Reload()
            Assert.Equal(1, settings.MonospaceFont)
            ' A requested 4 pt is raised to 6.
            Using font As Font = GraphicsFX.GetMonospaceFont(4)
                Assert.Equal(6.0F, font.Size)
            End Using
        Finally
            settings.MonospaceFontSizePt = size
            settings.Save()
        End Try
    End Sub

    <Fact>
    Public Sub EmbeddedResourceIsRead()
        ' The same resource bytes come back with or without the assembly argument, and an unknown
        ' name gives an empty array rather than Nothing or an exception.
        Dim data As Byte() = GraphicsFX.GetFromResource("GNLang.resources")
        Assert.Equal(New Byte() {&HCE, &HCA, &HEF, &HBE}, data.Take(4))
        Assert.Equal(data, GraphicsFX.GetFromResource("GNLang.resources", GetType(AppGlobals).Assembly))
        Assert.Empty(GraphicsFX.GetFromResource("no-such-resource"))
    End Sub

    <Fact>
    Public Sub ProcessIdByName()
        Dim own As Process = Process.GetCurrentProcess()
        ' The id returned must be one of the processes with this name, and a name made unique with
        ' a GUID gives -1.
        Dim id As Integer = GraphicsFX.GetProcessId(own.ProcessName)
        Assert.Contains(id, Process.GetProcessesByName(own.ProcessName).Select(Function(p) p.Id))
        Assert.Equal(-1, GraphicsFX.GetProcessId("no-such-process-" & Guid.NewGuid().ToString("N")))
    End Sub

    <Fact>
    Public Sub OpeningAFileMinimisesTheOwnerUnlessItFails()
        Using owner As New Form
            ' An empty path does nothing, a missing file throws, and passing False keeps the owner
            ' normal; only the successful default call minimises it.
            GraphicsFX.RunProcOpen("", owner)
            Assert.Equal(FormWindowState.Normal, owner.WindowState)
            Assert.ThrowsAny(Of Exception)(Sub() GraphicsFX.RunProcOpen("/no/such/dir/video.flv", owner))
            Assert.Equal(FormWindowState.Normal, owner.WindowState)
            GraphicsFX.RunProcOpen("/bin/true", owner, False)
            Assert.Equal(FormWindowState.Normal, owner.WindowState)
            GraphicsFX.RunProcOpen("/bin/true", owner)
            Assert.Equal(FormWindowState.Minimized, owner.WindowState)
        End Using
    End Sub
End Class
