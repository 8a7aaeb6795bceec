Namespace VDownloader
Friend Module SharedForms

    Friend this_form As System.Windows.Forms.Form = My.Forms.SJ
    Friend main_form As SJ = My.Forms.SJ

End Module


End Namespace
