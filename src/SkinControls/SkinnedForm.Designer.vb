Namespace SkinControls
Partial Class SkinnedForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'SkinnedForm
        '
        Me.ClientSize = New System.Drawing.Size(311, 178)
        Me.DoubleBuffered = True
        Me.BorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SkinnedForm"
        Me.Text = "SkinnedForm"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
