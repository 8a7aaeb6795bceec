Namespace VDownloader
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.lvDownloads = New Global.A.ListViewEx()
    Me.niTray = New System.Windows.Forms.NotifyIcon(Me.components)
    Me.cmsTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.miAbout = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmsTray.SuspendLayout
    Me.SuspendLayout
    '
    'lvDownloads
    '
    Me.lvDownloads.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lvDownloads.Name = "lvDownloads"
    Me.lvDownloads.TabIndex = 0
    Me.lvDownloads.View = System.Windows.Forms.View.Details
    '
    'niTray
    '
    Me.niTray.ContextMenuStrip = Me.cmsTray
    Me.niTray.Icon = System.Drawing.SystemIcons.Application
    Me.niTray.Text = "VDownloader"
    Me.niTray.Visible = true
    '
    'cmsTray
    '
    Me.cmsTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miAbout})
    Me.cmsTray.Name = "cmsTray"
    '
    'miAbout
    '
    Me.miAbout.Name = "miAbout"
    '
    'MainWindow
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(640, 360)
    Me.Controls.Add(Me.lvDownloads)
    Me.Name = "MainWindow"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.cmsTray.ResumeLayout(false)
    Me.ResumeLayout(false)

End Sub
    Friend WithEvents lvDownloads As Global.A.ListViewEx
    Friend WithEvents niTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmsTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miAbout As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
