' Stand-in for an outside rounded button: a flat WinForms button in the button colour with a
' border. Each setting has the names its four callers use, and the Set... methods set the same.
Namespace dg
    Friend Class ActionButton
        Inherits Button

        ''' <summary>
        ''' Radius, BorderWidth and Shadow are only stored. Unlike the rounded button, this stub
        ''' paints no rounded corners or shadow, and its border keeps FlatAppearance's own width.
        ''' </summary>
        Public Property Radius As Integer
        Public Property BorderWidth As Integer
        Public Property Shadow As Integer

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            UseVisualStyleBackColor = False
        End Sub

        Public Property ButtonColor As Color
            Get
                Return BackColor
            End Get
            Set(ByVal value As Color)
                BackColor = value
            End Set
        End Property
        Public Property BorderColor As Color
            Get
                Return FlatAppearance.BorderColor
            End Get
            Set(ByVal value As Color)
                FlatAppearance.BorderColor = value
            End Set
        End Property
        Public Property TextColor As Color
            Get
                Return ForeColor
            End Get
            Set(ByVal value As Color)
                ForeColor = value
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
        Public Property WindowText As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
        Public Property CornerRadius As Integer
            Get
                Return Radius
            End Get
            Set(ByVal value As Integer)
                Radius = value
            End Set
        End Property
        Public Property BorderSize As Integer
            Get
                Return BorderWidth
            End Get
            Set(ByVal value As Integer)
                BorderWidth = value
            End Set
        End Property
        Public Property TransparencyAmount As Integer
            Get
                Return BorderWidth
            End Get
            Set(ByVal value As Integer)
                BorderWidth = value
            End Set
        End Property
        Public Property ShadowWidth As Integer
            Get
                Return Shadow
            End Get
            Set(ByVal value As Integer)
                Shadow = value
            End Set
        End Property

        Public Sub SetColor(ByVal value As Color)
            ButtonColor = value
        End Sub
        Public Sub SetCaption(ByVal value As String)
            Text = value
        End Sub
        Public Sub SetRadius(ByVal value As Integer)
            Radius = value
        End Sub
        Public Sub SetBorderWidth(ByVal value As Integer)
            BorderWidth = value
        End Sub
        Public Sub SetShadow(ByVal value As Integer)
            Shadow = value
        End Sub
        Public Sub SetBorderColor(ByVal value As Color)
            BorderColor = value
        End Sub
    End Class
End Namespace

''' <summary>The same button under the name the backup tab uses.</summary>
Friend Class ActionButton
    Inherits dg.ActionButton
End Class
