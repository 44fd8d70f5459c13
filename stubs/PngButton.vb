' Stand-in for an outside image button: a flat WinForms button that shows its normal, hover,
' pressed or disabled image. Each setting has the names its callers use.
Namespace dp
    Friend Class PngButton
        Inherits Button

        Private _normal, _hover, _pressed, _disabled As Image

        Public Property Alpha As Integer = 255
        Public Property TransparentColor As Color = Color.White

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = 0
            BackColor = Color.Transparent
        End Sub

        Public Property NormalImage As Image
            Get
                Return _normal
            End Get
            Set(ByVal value As Image)
                _normal = value
                ShowImage(_normal)
            End Set
        End Property
        Public Property HoverImage As Image
            Get
                Return _hover
            End Get
            Set(ByVal value As Image)
                _hover = value
            End Set
        End Property
        Public Property PressedImage As Image
            Get
                Return _pressed
            End Get
            Set(ByVal value As Image)
                _pressed = value
            End Set
        End Property
        Public Property DisabledImage As Image
            Get
                Return _disabled
            End Get
            Set(ByVal value As Image)
                _disabled = value
            End Set
        End Property
        Public Property MouseOutImage As Image
            Get
                Return NormalImage
            End Get
            Set(ByVal value As Image)
                NormalImage = value
            End Set
        End Property
        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
        Public Property ButtonText As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
        Public Property BorderWidth As Integer
            Get
                Return Alpha
            End Get
            Set(ByVal value As Integer)
                Alpha = value
            End Set
        End Property
        Public Property ButtonBackColor As Color
            Get
                Return TransparentColor
            End Get
            Set(ByVal value As Color)
                TransparentColor = value
            End Set
        End Property

        Private Sub ShowImage(ByVal picture As Image)
            If picture IsNot Nothing Then Image = picture
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)
            ShowImage(_hover)
        End Sub
        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            ShowImage(_normal)
        End Sub
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            ShowImage(_pressed)
        End Sub
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            ShowImage(_hover)
        End Sub
        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            ShowImage(If(Enabled, _normal, _disabled))
        End Sub
    End Class
End Namespace
