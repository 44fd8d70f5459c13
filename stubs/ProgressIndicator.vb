' Stand-in for an outside busy indicator: a ring of circles of which a run of
' NumberOfVisibleCircles is drawn, turning one step every AnimationSpeed milliseconds while
' started, with the percentage in the middle when ShowPercentage is set.
Imports System.Drawing.Drawing2D

Namespace ProgressControls
    Friend Class ProgressIndicator
        Inherits Control

        Private WithEvents _timer As New Timer With {.Interval = 100}
        Private _position As Integer

        Public Property NumberOfCircles As Integer = 8
        Public Property NumberOfVisibleCircles As Integer = 8
        ''' <summary>Diameter of a circle as a share of the space between neighbours.</summary>
        Public Property CircleSize As Single = 1.0F
        Public Property CircleColor As Color = Color.FromArgb(20, 20, 20)
        Public Property Percentage As Single
        Public Property ShowPercentage As Boolean

        Public Property AnimationSpeed As Integer
            Get
                Return _timer.Interval
            End Get
            Set(ByVal value As Integer)
                _timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Sub Start()
            _timer.Start()
        End Sub

        Public Sub [Stop]()
            _timer.Stop()
            Invalidate()
        End Sub

        Private Sub Advance(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            _position = (_position + 1) Mod Math.Max(1, NumberOfCircles)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim count As Integer = Math.Max(1, NumberOfCircles)
            Dim radius As Single = Math.Min(Width, Height) / 2.0F
            Dim spacing As Single = CSng(2 * Math.PI * radius / (count + Math.PI))
            Dim diameter As Single = spacing * CircleSize
            Dim ringRadius As Single = radius - diameter / 2
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            For index As Integer = 0 To Math.Min(NumberOfVisibleCircles, count) - 1
                Dim angle As Double = 2 * Math.PI * ((_position + index) Mod count) / count
                Dim alpha As Integer = 255 * (index + 1) \ Math.Max(1, NumberOfVisibleCircles)
                Using brush As New SolidBrush(Color.FromArgb(alpha, CircleColor))
                    e.Graphics.FillEllipse(brush, CSng(Width / 2 + ringRadius * Math.Cos(angle) - diameter / 2), CSng(Height / 2 + ringRadius * Math.Sin(angle) - diameter / 2), diameter, diameter)
                End Using
            Next
            If ShowPercentage Then
                TextRenderer.DrawText(e.Graphics, CInt(Percentage) & "%", Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
        End Sub

    End Class
End Namespace
