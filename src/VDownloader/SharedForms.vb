Namespace VDownloader
Friend Module SharedForms

    ''' <summary>
    ''' Both fields are read from the My.Forms default MainWindow instance when the module
    ''' initializes.
    ''' </summary>
    Friend this_form As System.Windows.Forms.Form = My.Forms.MainWindow
    Friend main_form As MainWindow = My.Forms.MainWindow

End Module


End Namespace
