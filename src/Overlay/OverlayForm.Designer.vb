Namespace Overlay
    Partial Class OverlayForm
        Inherits System.Windows.Forms.Form

        Private Sub InitializeComponent()
            Me.SuspendLayout()
            '
            'OverlayForm
            '
            Me.ClientSize = New System.Drawing.Size(306, 163)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.Name = "OverlayForm"
            Me.Text = "OverlayForm"
            Me.ResumeLayout(False)
        End Sub

    End Class
End Namespace
