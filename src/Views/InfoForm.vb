Imports System.Windows.Forms

Namespace Views
Partial Class InfoForm
    Private passwordAccepted As Boolean

    Private Sub InfoForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close request is cancelled until passwordAccepted is set, including the Close call
        ' made after a correct entry.
        If Not (passwordAccepted) Then
            e.Cancel = True
            Show()
        End If

    End Sub


    Private Sub InfoForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Movable = False
        PngButton1.Enabled = False
    End Sub


    Private Sub MyTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyTextBox1.KeyPress
        Dim isEnter As Boolean = e.KeyChar = ChrW(Keys.Return)
        If isEnter Then
            Dim hasText As Boolean = MyTextBox1.Text <> ""

            If hasText Then
                ' The text is trimmed before the check, so leading or trailing spaces do not
                ' change the result.
                Dim isMatch As Boolean = ad.ConnectionConfig.dkj(ad.ConnectionConfig.dkr(MyTextBox1.Text.Trim), ad.ConnectionConfig.dkr(MyTextBox1.Text.Trim)) = ad.ConnectionConfig.dji
                If isMatch Then
                    ' This must be set before Close, or the handler above cancels the close.
                    passwordAccepted = True
                    ad.ConnectionConfig.dkw(eh.StringTable.pjp(6662))
                    Close()
                Else
                    Label3.Text = eh.StringTable.pjp(39108)
                    MyTextBox1.SelectionStart = 0
                    ' Selecting all of the typed text lets the next keystroke replace it.
                    MyTextBox1.SelectionLength = Len(MyTextBox1.Text)
                End If
            End If
            ' Enter is always swallowed, even on an empty or wrong entry, so the box never
            ' receives the Return character.
            e.Handled = True
        End If
    End Sub

    Private Sub MyTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyTextBox1.KeyDown
        Dim isAltF4 As Boolean
        ' This only matches Alt alone with F4; any other modifier held with it passes through.
        isAltF4 = e.KeyCode = Keys.F4 And e.Modifiers = Keys.Alt
        If isAltF4 Then
            e.Handled = True
        End If
    End Sub

    Private Sub InfoForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim isAltF4 As Boolean = e.KeyCode = Keys.F4 And e.Modifiers = Keys.Alt
        If isAltF4 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This repeats the Enter check in MyTextBox_KeyPress, so both must be changed together.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim hasText As Boolean = MyTextBox1.Text <> ""
        Dim isMatch As Boolean

        If hasText Then
            isMatch = ad.ConnectionConfig.dkj(ad.ConnectionConfig.dkr(MyTextBox1.Text.Trim), ad.ConnectionConfig.dkr(MyTextBox1.Text.Trim)) = ad.ConnectionConfig.dji

            If isMatch Then
                passwordAccepted = True
                ad.ConnectionConfig.dkw(eh.StringTable.pjp(6662))
                Close()
            Else
                Label3.Text = eh.StringTable.pjp(39108)
                MyTextBox1.SelectionStart = 0
                MyTextBox1.SelectionLength = Len(MyTextBox1.Text)
            End If
        End If


    End Sub
End Class
End Namespace
