Namespace My
    ' The following events are available for MyApplication:
    ' Startup: Raised when the application starts, before the startup form is created.
    ' Shutdown: Raised after all application forms are closed.
    Partial Friend Class MyApplication

        ''' <summary>
        ''' The first run asks for the language, then the UI language and the format table are set
        ''' up and the start is counted, all before the main window is made.
        ''' </summary>
        Friend Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Not My.Settings.LanguageSet Then
                Using dialog As New Global.A.LanguageDialog
                    dialog.ShowDialog()
                End Using
            End If
            Global.A.AppGlobals.SetUILanguage(My.Settings.Language)
            Global.A.AppGlobals.LoadFormatData()
            My.Settings.setStartCount += 1
        End Sub
    End Class
End Namespace
