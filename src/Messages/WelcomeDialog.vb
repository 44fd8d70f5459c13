Namespace Messages
''' <summary>
''' The one-button message form: the message in the middle, the caption as the title, and OK,
''' which closes it. The two-button sibling is ExitDialogs.ExitConfirmationForm.
''' </summary>
Friend Class WelcomeDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Button1 As New System.Windows.Forms.Button

    Public Sub New(ByVal message As String, ByVal caption As String)
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.SetBounds(14, 13, 371, 84)
        Me.Label1.Text = message
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.SetBounds(306, 102, 81, 29)
        Me.Button1.Text = "确定"
        Me.AcceptButton = Me.Button1
        Me.BackColor = System.Drawing.Color.FromArgb(250, 250, 250)
        Me.ClientSize = New System.Drawing.Size(399, 143)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = caption
    End Sub
End Class
End Namespace
