' Sets a label's text when the dialog loads, closes it from either of two buttons, and opens a web
' address from a link.
Namespace Dialogs
Partial Class AboutForm

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Label8.Text = "争取让软件小一点   争取让它更好用一点"
    End Sub

    ''' <summary>
    ''' Both buttons share this handler, so either one closes the dialog.
    ''' </summary>
    Private Sub PngButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PngButton1.Click, CommandLink1.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.app-author.example")
    End Sub
End Class
End Namespace
