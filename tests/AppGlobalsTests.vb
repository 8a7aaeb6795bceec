''' <summary>
''' AppGlobals: the format table, the end of a download and the codec question.
''' </summary>
<Collection("UI")>
Public Class GlobalsTests

    <Fact>
    Public Sub FormatTableHoldsFourSignaturesWithTheirSaveFlags()
        ' The table depends on the save flags, so two flags are pinned before the rebuild, and
        ' SaveMOV is restored in Finally.
        Dim settings = Global.My.MySettings.Default
        settings.SaveFLV = True
        settings.SaveMOV = False
        AppGlobals.Formats.Clear()
        AppGlobals.LoadFormatData()
        Try
            Assert.Equal(4, AppGlobals.Formats.Count)
            Assert.All(AppGlobals.Formats, Sub(f)
                                  Assert.Equal(f.al.Length - 2, f.am)
                                  Assert.Equal(f.al.Length, f.aq.Length)
                                  Assert.Equal(New Byte() {13, 10}, f.al.Take(2))
                              End Sub)
            ' With SaveFLV True and SaveMOV False, the third entry is the only one expected to be
            ' disabled.
            Assert.Equal({True, True, False, True}, AppGlobals.Formats.Select(Function(f) f.SaveEnabled))
            Assert.Equal(New EJ() {EJ.A, EJ.A, EJ.A, EJ.C}, AppGlobals.Formats.Select(Function(f) f.an).ToArray())
            Assert.Equal(New Byte() {&H46, &H4C, &H56}, AppGlobals.Formats(3).B.Take(3))
        Finally
            AppGlobals.Formats.Clear()
            settings.SaveMOV = True
        End Try
    End Sub

    ''' <summary>
    ''' Puts a download under key 1, completes it while Answering replies No, and returns the dialog
    ''' that appeared or Nothing; Finally removes the entry even when completion throws.
    ''' </summary>
    Private Shared Function Finished(ByVal state As PJ, ByVal path As String, Optional ByVal fs As Boolean = False, Optional ByVal I As Boolean = False) As Form
        AppGlobals.Downloads(1) = New Download(state) With {.FilePath = path, .fs = fs, .I = I}
        Try
            Return Answering(Sub(f) f.DialogResult = DialogResult.No, Sub() AppGlobals.DownloadCompleted(1))
        Finally
            AppGlobals.Downloads.Remove(1)
        End Try
    End Function

    <Fact>
    Public Sub FinishedDownloadIsOpenedOnlyWhenItsStateAndFlagsAllow()
        ' A fresh GUID name makes the file certain not to exist, so a PJ.B download with this path
        ' must raise a question.
        Dim missing As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".flv")
        Assert.NotNull(Finished(PJ.B, missing))
        ' Another state, an empty path, or either flag set means no dialog at all.
        Assert.Null(Finished(PJ.A, missing))
        Assert.Null(Finished(PJ.B, ""))
        Assert.Null(Finished(PJ.B, missing, fs:=True))
        Assert.Null(Finished(PJ.B, missing, I:=True))
        ' Key 2 was never added, so the Downloads lookup throws.
        Assert.Throws(Of KeyNotFoundException)(Sub() AppGlobals.DownloadCompleted(2))
    End Sub

    ''' <summary>
    ''' Debian's Mono 6.8 never hands an address to xdg-open, so there the codec page's
    ''' Process.Start throws after the window was minimised.
    ''' </summary>
    <Fact>
    Public Sub FileThatWillNotOpenLeadsToTheCodecPage()
        Dim log As String = NewOpenerLog()
        Dim window As VDownloader.MainWindow = Global.My.MyProject.Forms.MainWindow
        window.WindowState = FormWindowState.Normal
        AppGlobals.Downloads(1) = New Download(PJ.C) With {.FilePath = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mov")}
        Dim question As Form = Nothing
        ' The launch runs asynchronously, so the log is read after a pause; a Win32Exception from
        ' the launch is swallowed so that the window checks still run.
        Try
            Answering(Sub(f)
                          question = f
                          f.DialogResult = DialogResult.Yes
                      End Sub, Sub() AppGlobals.DownloadCompleted(1))
            Threading.Thread.Sleep(500)
            Assert.Equal(GNLang.URLCodecs, IO.File.ReadAllText(log).Trim())
        Catch ex As ComponentModel.Win32Exception
        Finally
            AppGlobals.Downloads.Remove(1)
        End Try
        ' The reply callback captured the question, and it is checked after Finally, so the check
        ' holds even when the launch threw.
        Assert.NotNull(question)
        Assert.Equal(GNLang.MPNotFound, question.Text)
        Assert.Equal(FormWindowState.Minimized, window.WindowState)
        ' Restored because the window is shared with the other tests in the UI collection.
        window.WindowState = FormWindowState.Normal
    End Sub
End Class
