' The outside image button of the main window's navigation bar is the project's own
' SelectableImageControl; this adds the names the designer uses for its settings.
Namespace Controls2
    Friend Class ImageButton
        Inherits App.Controls.SelectableImageControl

        Public Property Checked As Boolean
            Get
                Return IsSelected
            End Get
            Set(ByVal value As Boolean)
                IsSelected = value
            End Set
        End Property
        Public Property ActiveImage As Image
            Get
                Return SelectedImage
            End Get
            Set(ByVal value As Image)
                SelectedImage = value
            End Set
        End Property
        Public Property ImageIndex As Integer
            Get
                Return Alpha
            End Get
            Set(ByVal value As Integer)
                Alpha = value
            End Set
        End Property
        Public Shadows Property BackgroundImage As Image
            Get
                Return DefaultImage
            End Get
            Set(ByVal value As Image)
                DefaultImage = value
            End Set
        End Property
        Public Property SourceImage As Image
            Get
                Return Label1.Image
            End Get
            Set(ByVal value As Image)
                Label1.Image = value
                Label1.ImageAlign = ContentAlignment.TopCenter
                Label1.TextAlign = ContentAlignment.BottomCenter
            End Set
        End Property
        Public Shadows Property ForeColor As Color
            Get
                Return TextColor
            End Get
            Set(ByVal value As Color)
                TextColor = value
            End Set
        End Property
        Public Property DisabledImage As Image
    End Class
End Namespace
