Namespace A
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LanguageDialog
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
    Me.bOK = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.rbEnglish = New System.Windows.Forms.RadioButton()
    Me.rbGerman = New System.Windows.Forms.RadioButton()
    Me.SuspendLayout
    '
    'bOK
    '
    Me.bOK.Location = New System.Drawing.Point(161, 16)
    Me.bOK.Name = "bOK"
    Me.bOK.Size = New System.Drawing.Size(82, 42)
    Me.bOK.TabIndex = 0
    Me.bOK.Text = "OK"
    Me.bOK.UseVisualStyleBackColor = true
    '
    'Label1
    '
    Me.Label1.AutoSize = true
    Me.Label1.Location = New System.Drawing.Point(13, 16)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(142, 13)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Welcome to VDownloader!"
    '
    'rbEnglish
    '
    Me.rbEnglish.AutoSize = true
    Me.rbEnglish.Checked = true
    Me.rbEnglish.Location = New System.Drawing.Point(16, 41)
    Me.rbEnglish.Name = "rbEnglish"
    Me.rbEnglish.Size = New System.Drawing.Size(59, 17)
    Me.rbEnglish.TabIndex = 2
    Me.rbEnglish.TabStop = true
    Me.rbEnglish.Text = "English"
    Me.rbEnglish.UseVisualStyleBackColor = true
    '
    'rbGerman
    '
    Me.rbGerman.AutoSize = true
    Me.rbGerman.Location = New System.Drawing.Point(90, 41)
    Me.rbGerman.Name = "rbGerman"
    Me.rbGerman.Size = New System.Drawing.Size(65, 17)
    Me.rbGerman.TabIndex = 3
    Me.rbGerman.Text = "German"
    Me.rbGerman.UseVisualStyleBackColor = true
    '
    'LanguageDialog
    '
    Me.AcceptButton = Me.bOK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(255, 72)
    Me.ControlBox = false
    Me.Controls.Add(Me.bOK)
    Me.Controls.Add(Me.rbGerman)
    Me.Controls.Add(Me.rbEnglish)
    Me.Controls.Add(Me.Label1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = false
    Me.MinimizeBox = false
    Me.Name = "LanguageDialog"
    Me.ShowIcon = false
    Me.ShowInTaskbar = false
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Sprache/Language Setup"
    Me.TopMost = true
    Me.ResumeLayout(false)
    Me.PerformLayout

End Sub
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents rbGerman As System.Windows.Forms.RadioButton
End Class
End Namespace
