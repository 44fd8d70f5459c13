' Stand-in for an outside spinner: spokes drawn round a circle, the brightest one turning every
' RotationSpeed milliseconds while Active.
Imports System.Drawing.Drawing2D

Namespace cz
    Friend Class LoadingCircle
        Inherits Control

        Friend Enum LoadingCircleStyle
            MacOSX
            Firefox
            IE7
            Custom
        End Enum

        Private WithEvents _timer As New Timer With {.Interval = 100}
        Private _step As Integer

        Public Property Color As Color = Color.DarkGray
        Public Property InnerCircleRadius As Integer = 5
        Public Property OuterCircleRadius As Integer = 11
        Public Property NumberSpoke As Integer = 12
        Public Property SpokeThickness As Integer = 2
        ''' <summary>
        ''' Only stored here: choosing a preset changes nothing. In the outside spinner, each preset
        ''' sets the spoke count, spoke thickness and radii.
        ''' </summary>
        Public Property StylePreset As LoadingCircleStyle

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Property Active As Boolean
            Get
                Return _timer.Enabled
            End Get
            Set(ByVal value As Boolean)
                _timer.Enabled = value
                Invalidate()
            End Set
        End Property

        Public Property RotationSpeed As Integer
            Get
                Return _timer.Interval
            End Get
            Set(ByVal value As Integer)
                _timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Private Sub Turn(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            _step = (_step + 1) Mod Math.Max(1, NumberSpoke)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Dim center As New PointF(Width / 2.0F, Height / 2.0F)
            For index As Integer = 0 To NumberSpoke - 1
                Dim angle As Double = 2 * Math.PI * index / NumberSpoke
                Dim shade As Integer = If(Active, 255 * (((index - _step + NumberSpoke) Mod NumberSpoke) + 1) \ NumberSpoke, 80)
                Using pen As New Pen(Color.FromArgb(shade, Color), SpokeThickness)
                    e.Graphics.DrawLine(pen, CSng(center.X + InnerCircleRadius * Math.Cos(angle)), CSng(center.Y + InnerCircleRadius * Math.Sin(angle)), CSng(center.X + OuterCircleRadius * Math.Cos(angle)), CSng(center.Y + OuterCircleRadius * Math.Sin(angle)))
                End Using
            Next
        End Sub
    End Class
End Namespace

''' <summary>The same spinner under the name the sign-in form uses.</summary>
Friend Class LoadingCircle
    Inherits cz.LoadingCircle
End Class
