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

Namespace BS.NavigationBar
    ''' <summary>The same splitter under the navigation bar's names for its settings.</summary>
    Friend Class MTSplitter
        Inherits di.SplitterControl

        Public Property SplitterBorderColor As Color
            Get
                Return GradientStartColor
            End Get
            Set(ByVal value As Color)
                GradientStartColor = value
            End Set
        End Property
        Public Property SplitterDarkColor As Color
            Get
                Return GradientEndColor
            End Get
            Set(ByVal value As Color)
                GradientEndColor = value
            End Set
        End Property
        Public Property SplitterLightColor As Color
            Get
                Return PressedColor
            End Get
            Set(ByVal value As Color)
                PressedColor = value
            End Set
        End Property
        Public Property SplitterPaintAngle As Single
            Get
                Return GradientAngle
            End Get
            Set(ByVal value As Single)
                GradientAngle = value
            End Set
        End Property
    End Class
End Namespace
