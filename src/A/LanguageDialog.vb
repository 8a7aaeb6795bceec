Namespace A
Public NotInheritable Class LanguageDialog

    Public Sub New()

        InitializeComponent()
        Try
            ' German is preselected when the installed UI culture starts with the same code
            ' AppGlobals applies for language 1.
            If Globalization.CultureInfo.InstalledUICulture.Name.ToLower.StartsWith(VDownloader.RuntimeStrings.GetString(20726)) Then
                rbGerman.Checked = True
            End If
        Catch

        End Try
    End Sub
    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        If rbGerman.Checked = True Then
            My.Settings.Language = 1
        Else
            My.Settings.Language = 0
        End If
        My.Settings.LanguageSet = True
        My.Settings.Save()
        Me.Close()
    End Sub
End Class
End Namespace
