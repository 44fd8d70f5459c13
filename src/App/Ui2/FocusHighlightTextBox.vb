' Draws a one-pixel line along the bottom edge after each paint, red when focused and editable and
' black otherwise. While focused it also turns an editable box white, and savedBackColor carries
' the previous color from GotFocus to LostFocus.
Namespace App.Ui2
Friend Class FocusHighlightTextBox
    Inherits CustomTextBox.ContextMenuTextBox

    Private savedBackColor As Color
    Protected Overrides Sub WndProc(ByRef e As Message)
        MyBase.WndProc(e)
        ' 15 is WM_PAINT; the line is drawn after the base paint so it stays on top.
        If e.Msg = 15 Then
            Using g As Graphics = Me.CreateGraphics()
                If (Me.Focused = True) And Me.ReadOnly = False Then
                    Using pen As New Pen(Color.Red, 1)
                        ' Height - 1 is the lowest visible pixel row.
                        g.DrawLine(pen, 0, Me.Height - 1, Me.Width, Me.Height - 1)
                    End Using
                Else
                    Using pen1 As New Pen(Color.Black, 1)
                        g.DrawLine(pen1, 0, Me.Height - 1, Me.Width, Me.Height - 1)
                    End Using
                End If
            End Using
        End If
    End Sub
    Private Sub HighlightOnGotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' The color is saved even when read-only, so LostFocus restores it unchanged.
        savedBackColor = Me.BackColor
        If Me.ReadOnly = False Then
            Me.BackColor = Color.White
        End If
    End Sub
    Private Sub RestoreOnLostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        Me.BackColor = savedBackColor
    End Sub
End Class
End Namespace
