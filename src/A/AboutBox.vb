Imports System.Reflection
Namespace A
Public NotInheritable Class AboutBox
    Inherits Form

    Private isActive As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub AboutBox_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so this flag makes
        ' AppGlobals.ShowTrayIcon(False) run once per showing.
        If Not isActive Then
            isActive = True
            AppGlobals.ShowTrayIcon(False)
        End If
    End Sub

    Private Sub AboutBox_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clearing the flag lets the next showing call AppGlobals.ShowTrayIcon(False) again,
        ' pairing it with AppGlobals.ShowTrayIcon(True).
        isActive = False
        AppGlobals.ShowTrayIcon(True)
    End Sub
    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim title As String
        If (My.Application.Info.Title <> "") Then
            title = My.Application.Info.Title
        Else
            ' An empty title falls back to the assembly's file name, so "tool.exe" becomes "tool".
            title = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format(GNLang.About & ":{0}", title)
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format(GNLang.Version & ":{0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.TextBoxDescription.Text = GNLang.ProgramShortDesc
        SN.Text = GNLang.Thisisatrialversion
        ' This appends to the text set above, so it must run after that line. The first format
        ' fills {0} with a line break and {1} with AppGlobals.jz.
        TextBoxDescription.Text = TextBoxDescription.Text & vbCrLf & String.Format(GNLang.Trialversionislimitedto5downloads, vbCrLf, AppGlobals.jz) & vbCrLf & String.Format(GNLang.Flashvideosthatexceedlimit, AppGlobals.jz) & vbCrLf & GNLang.AlsoTrialVersiondoesnotallow
        bBuy.Visible = True
    End Sub

    Private Sub bBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bBuy.Click
        AppGlobals.OpenShopPage("https://shop.example/orders/buynow/10039")
    End Sub
    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        Me.Close()
    End Sub
End Class
End Namespace
