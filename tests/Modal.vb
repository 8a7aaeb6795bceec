''' <summary>
''' Answers the modal dialogs that the program opens while a test runs, as a user would.
''' </summary>
Friend Module Modal
    ''' <summary>
    ''' Runs show and hands the first modal form it opens to answer; returns that form, or Nothing
    ''' when none opened.
    ''' </summary>
    Friend Function Answering(ByVal answer As Action(Of Form), ByVal show As Action) As Form
        Dim seen As Form = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso f.Visible Then
                                           timer.Stop()
                                           seen = f
                                           answer(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            show()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' What the window manager does when the user clicks a window: Xvfb has none, so the test raises
    ''' the form's Activated itself.
    ''' </summary>
    Friend Sub Activate(ByVal form As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The address log of stubs/xdg-open, made empty for the test that reads it.
    ''' </summary>
    Friend Function NewOpenerLog() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "xdg-open-" & Guid.NewGuid().ToString("N") & ".log")
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", path)
        Return path
    End Function
End Module
