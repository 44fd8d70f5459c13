' Stand-in for an outside command-link button: a WinForms button showing its caption, with the
' note line under it. Each setting has the several names its callers use.
Namespace dw
    Friend Class CommandLink
        Inherits Button

        Private _note As String = ""

        Public Property Highlight As Boolean
        Public Property IconSize As Size = New Size(16, 16)

        ''' <summary>The caption.</summary>
        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        ''' <summary>The note line under the caption.</summary>
        Public Property Information As String
            Get
                Return _note
            End Get
            Set(ByVal value As String)
                _note = value
                Invalidate()
            End Set
        End Property

        Public Property Picture As Image
            Get
                Return Image
            End Get
            Set(ByVal value As Image)
                Image = value
                ImageAlign = ContentAlignment.MiddleLeft
            End Set
        End Property

        Public Property Title As String
            Get
                Return Information
            End Get
            Set(ByVal value As String)
                Information = value
            End Set
        End Property
        Public Property Note As String
            Get
                Return Caption
            End Get
            Set(ByVal value As String)
                Caption = value
            End Set
        End Property
        Public Property LinkEnabled As Boolean
            Get
                Return Highlight
            End Get
            Set(ByVal value As Boolean)
                Highlight = value
            End Set
        End Property
        Public Property LinkNote As String
            Get
                Return Information
            End Get
            Set(ByVal value As String)
                Information = value
            End Set
        End Property
        Public Property LinkText As String
            Get
                Return Caption
            End Get
            Set(ByVal value As String)
                Caption = value
            End Set
        End Property
        Public Property LinkImage As Image
            Get
                Return Picture
            End Get
            Set(ByVal value As Image)
                Picture = value
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The note is painted over the bottom 14 pixels of whatever the base button drew, and
            ' no room is made for it. A short button therefore shows the note across its caption,
            ' unlike a command link, which lays the note out below.
            If _note <> "" Then TextRenderer.DrawText(e.Graphics, _note, SystemFonts.DefaultFont, New Rectangle(0, Height - 14, Width, 14), Color.DimGray)
        End Sub
    End Class
End Namespace

''' <summary>The same command link under the name the sign-in form uses.</summary>
Friend Class CommandLink
    Inherits dw.CommandLink
End Class
