
''' <summary>
''' The start, the main window, the language dialog and the About box, as the program joins them.
''' </summary>
<Collection("UI")>
Public Class StartTests

    <Fact>
    Public Sub FirstRunAsksForTheLanguageOnlyUntilItIsSet()
        ' These settings are persisted and shared across tests, so the test clears LanguageSet
        ' itself and records the start count to compare against.
        Dim settings = Global.My.MySettings.Default
        settings.LanguageSet = False
        Dim count As Integer = settings.setStartCount
        ' Formats is emptied so the count afterwards shows what one startup added: 4 entries.
        AppGlobals.Formats.Clear()
        Dim app As New Global.My.MyApplication()
        ' With LanguageSet False, the first modal form is the language dialog; clicking OK sets
        ' the flag, and the start count goes up by one.
        Dim dialog As Form = Answering(Sub(f) DirectCast(f, LanguageDialog).bOK.PerformClick(), Sub() app.MyApplication_Startup(app, Nothing))
        Assert.IsType(Of LanguageDialog)(dialog)
        Assert.True(settings.LanguageSet)
        Assert.Equal(4, AppGlobals.Formats.Count)
        Assert.Equal(count + 1, settings.setStartCount)

        ' Now that the language is set, the second startup opens no modal form, and the count
        ' reaches count + 2.
        dialog = Answering(Sub(f) f.Close(), Sub() app.MyApplication_Startup(app, Nothing))
        Assert.Null(dialog)
        Assert.Equal(count + 2, settings.setStartCount)
        ' Cleared again so the four entries do not carry into other tests.
        AppGlobals.Formats.Clear()
    End Sub

    <Fact>
    Public Sub LanguageDialogSavesTheChoice()
        Dim settings = Global.My.MySettings.Default
        ' German must store Language 1 and English 0; Reload rereads the stored settings, which
        ' shows the choice was saved and not only held in memory.
        For Each german As Boolean In {True, False}
            settings.LanguageSet = False
            Using dialog As New LanguageDialog
                dialog.Show()
                dialog.rbGerman.Checked = german
                dialog.rbEnglish.Checked = Not german
                dialog.bOK.PerformClick()
            End Using
            Assert.Equal(If(german, 1, 0), settings.Language)
            Assert.True(settings.LanguageSet)
            settings.Reload()
            Assert.Equal(If(german, 1, 0), settings.Language)
        Next
    End Sub

    <Fact>
    Public Sub MainWindowHoldsTheListAndTheTrayMenu()
        Using window As New Global.VDownloader.MainWindow
            ' The title is the product title, and the list fills the window in details view with
            ' the localized empty text; the tray icon carries cmsTray, whose one item is About.
            Assert.Equal(VDownloader.ApplicationInterface.GetProductTitle(), window.Text)
            Assert.Equal(DockStyle.Fill, window.lvDownloads.Dock)
            Assert.Equal(View.Details, window.lvDownloads.View)
            Assert.Equal(GNLang.ListNoItems, window.lvDownloads.EmptyText)
            Assert.Same(window.cmsTray, window.TrayIcon().ContextMenuStrip)
            Assert.Equal(GNLang.About, Assert.Single(window.cmsTray.Items.Cast(Of ToolStripItem)()).Text)
            ' The tray icon becomes visible on Show and is hidden again on Close.
            window.Show()
            Assert.True(window.TrayIcon().Visible)
            window.Close()
            Assert.False(window.TrayIcon().Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TrayMenuIsDetachedWhileTheAboutBoxIsOpen()
        ' The default MainWindow from My.Forms is the window whose About item is clicked and whose
        ' tray menu is watched.
        Dim window As Global.VDownloader.MainWindow = Global.My.MyProject.Forms.MainWindow
        Dim whileOpen As ContextMenuStrip = window.cmsTray
        ' Inside the answer the box is activated first, as a click would do, and the tray icon's
        ' menu is read while the box is still open; it must be Nothing then, and cmsTray must be
        ' back once the box has closed.
        Dim about As Form = Answering(Sub(f)
                                          Activate(f)
                                          whileOpen = window.TrayIcon().ContextMenuStrip
                                          f.Close()
                                      End Sub, Sub() window.miAbout.PerformClick())
        Assert.IsType(Of AboutBox)(about)
        Assert.Null(whileOpen)
        Assert.Same(window.cmsTray, window.TrayIcon().ContextMenuStrip)
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTheProgramAndTheTrialText()
        Dim info = Global.My.MyProject.Application.Info
        ' The labels must match the assembly info and localized strings; the description starts
        ' with the short description and the formatted trial text, ends with the limitation text,
        ' and the buy button is visible.
        Using about As New AboutBox
            about.Show()
            Assert.Equal(info.ProductName, about.LabelProductName.Text)
            Assert.Equal(GNLang.Version & ":" & info.Version.ToString, about.LabelVersion.Text)
            Assert.Equal(info.Copyright, about.LabelCopyright.Text)
            Assert.Equal(GNLang.Thisisatrialversion, about.SN.Text)
            Assert.StartsWith(GNLang.ProgramShortDesc & vbCrLf & String.Format(GNLang.Trialversionislimitedto5downloads, vbCrLf, AppGlobals.jz), about.TextBoxDescription.Text)
            Assert.EndsWith(GNLang.AlsoTrialVersiondoesnotallow, about.TextBoxDescription.Text)
            Assert.True(about.bBuy.Visible)
            about.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Debian's Mono 6.8 never hands an address to xdg-open (its ShellExecute gives up once the
    ''' direct start failed), so there Process.Start throws and the window stays as it was.
    ''' </summary>
    <Fact>
    Public Sub BuyOpensTheShopAndMinimisesTheMainWindow()
        ' A fresh log path is set before the click, so any address read back was written by this
        ' click.
        Dim log As String = NewOpenerLog()
        Dim window As Global.VDownloader.MainWindow = Global.My.MyProject.Forms.MainWindow
        ' The window starts Normal, so Minimized afterwards can only come from the click.
        window.WindowState = FormWindowState.Normal
        Using about As New AboutBox
            about.Show()
            Try
                about.bBuy.PerformClick()
                ' The opener runs as a separate process, so the test waits before reading its log.
                Threading.Thread.Sleep(500)
                Assert.StartsWith("https://shop.example/orders/buynow/10039", IO.File.ReadAllText(log))
                Assert.Equal(FormWindowState.Minimized, window.WindowState)
            Catch ex As ComponentModel.Win32Exception
                Assert.Equal(FormWindowState.Normal, window.WindowState)
            End Try
        End Using
    End Sub
End Class
