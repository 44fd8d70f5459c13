' Stand-in for an outside splitter: a WinForms Splitter painted with a gradient.
Imports System.Drawing.Drawing2D

Namespace di
    Friend Class SplitterControl
        Inherits Splitter

        Public Property GradientStartColor As Color = Color.Transparent
        Public Property GradientEndColor As Color = Color.Gray
        Public Property PressedColor As Color
        Public Property GradientAngle As Single

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Width > 0 AndAlso Height > 0 Then
                Using brush As New LinearGradientBrush(ClientRectangle, GradientStartColor, GradientEndColor, GradientAngle)
                    e.Graphics.FillRectangle(brush, ClientRectangle)
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class
End Namespace
