Namespace VDownloader
''' <summary>
''' The main window: the download list, and the tray icon whose menu opens the About box.
''' </summary>
Public NotInheritable Class MainWindow

    Public Sub New()
        InitializeComponent()
        Me.Text = GetProductTitle()
        lvDownloads.EmptyText = Global.A.GNLang.ListNoItems
        miAbout.Text = Global.A.GNLang.About
    End Sub

    ''' <summary>
    ''' The tray icon. AppGlobals attaches cmsTray to it, or detaches it while the About box is
    ''' open.
    ''' </summary>
    Friend Function TrayIcon() As NotifyIcon
        Return niTray
    End Function

    ''' <summary>
    ''' The tray icon leaves the tray with the window, before the message loop ends.
    ''' </summary>
    Private Sub MainWindow_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        niTray.Visible = False
    End Sub

    Private Sub miAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAbout.Click
        Using about As New Global.A.AboutBox
            about.ShowDialog()
        End Using
    End Sub
End Class
End Namespace
