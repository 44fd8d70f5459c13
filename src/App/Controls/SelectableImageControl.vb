Namespace App.Controls
    Friend Class SelectableImageControl

        ''' <summary>
        ''' The four image fields are kept as Object and cast back to Image by their properties;
        ''' normal is shown at rest, on while hovering unselected, down while a button is held, and
        ''' selected whenever re_selected is true.
        ''' </summary>
        Private re_normal_backgroundimage As Object
        Private re_on_backgroundimage As Object
        Private re_down_backgroundimage As Object
        Private re_selected_backgroundimage As Object
        Private re_selected As Boolean
        ''' <summary>
        ''' Paint copies this into Label1.Text on every repaint, so a new caption shows once Refresh
        ''' runs.
        ''' </summary>
        Private re_caption As Object = ""
        ''' <summary>
        ''' Used for the label only when the control is neither selected nor hovered; in those two
        ''' states Paint forces white.
        ''' </summary>
        Private re_textcolor As System.Drawing.Color = Color.White
        Private re_alpha As Integer = 255

        ''' <summary>
        ''' Screen position of the origin of whichever control raised MouseDown (this control or
        ''' Label1), captured so MouseIsOn can test later cursor positions without the event
        ''' arguments.
        ''' </summary>
        Private mousePoint As Point
        ''' <summary>
        ''' Set by MouseEnter and MouseLeave and read by Paint to choose the label colour.
        ''' </summary>
        Private isMouseOn As Boolean = False

        Public Sub New()

            ' 此调用是设计器所必需的。
            InitializeComponent()

        End Sub

        Public Property DefaultImage As System.Drawing.Image
            Get
                Return DirectCast(re_normal_backgroundimage, System.Drawing.Image)
            End Get
            Set(ByVal value As System.Drawing.Image)
                ' The setter always shows the normal image, even when the control is selected,
                ' until IsSelected or a mouse event replaces it.
                re_normal_backgroundimage = value
                Refresh()
                Me.BackgroundImage = DirectCast(re_normal_backgroundimage, System.Drawing.Image)
            End Set
        End Property
        Public Property IsSelected As Boolean
            Get
                Return re_selected
            End Get
            Set(ByVal value As Boolean)
                ' The background switches at once; Refresh then runs Paint, which recolours the
                ' label for the new state.
                re_selected = value
                If Not re_selected Then
                    Me.BackgroundImage = DirectCast(re_normal_backgroundimage, System.Drawing.Image)
                Else
                    Me.BackgroundImage = DirectCast(re_selected_backgroundimage, System.Drawing.Image)
                End If
                Refresh()
            End Set
        End Property
        Public Property HoverImage As System.Drawing.Image
            Get
                Return DirectCast(re_on_backgroundimage, System.Drawing.Image)
            End Get
            Set(ByVal value As System.Drawing.Image)
                ' Only stored here; it becomes visible on the next MouseEnter or MouseUp while
                ' unselected.
                re_on_backgroundimage = value
                Refresh()
            End Set
        End Property
        Public Property SelectedImage As System.Drawing.Image
            Get
                Return DirectCast(re_selected_backgroundimage, System.Drawing.Image)
            End Get
            Set(ByVal value As System.Drawing.Image)
                re_selected_backgroundimage = value
                Refresh()
            End Set
        End Property
        Public Property PressedImage As System.Drawing.Image
            Get
                Return DirectCast(re_down_backgroundimage, System.Drawing.Image)
            End Get
            Set(ByVal value As System.Drawing.Image)
                re_down_backgroundimage = value
                Refresh()
            End Set
        End Property
        Public Property Caption As String
            Get
                Return DirectCast(re_caption, String)
            End Get
            Set(ByVal value As String)
                re_caption = value
                Refresh()
            End Set
        End Property
        Public Property TextColor As Color
            Get
                Return re_textcolor
            End Get
            Set(value As Color)
                re_textcolor = value
                Refresh()
            End Set
        End Property
        Public Property Alpha As Integer
            Get
                Return re_alpha
            End Get
            Set(value As Integer)
                re_alpha = value
                Refresh()
            End Set
        End Property

        ''' <summary>
        ''' Raised by a click on the control or on Label1, passing whichever was clicked as sender.
        ''' </summary>
        Friend Event Activated As EventHandler

        Private Sub SelectableImageControl_Load(sender As Object, e As EventArgs) Handles Me.Load
            ' These styles are applied on Load, so any painting before Load uses the default
            ' styles; double buffering reduces flicker when backgrounds swap.
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            SetStyle(ControlStyles.UserPaint, True)
        End Sub

        Private Sub SelectableImageControl_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Label1.MouseDown
            ' The pressed image is shown whatever the selection state; MouseUp or MouseLeave
            ' restores the right one.
            Me.BackgroundImage = PressedImage
            ' Cursor at screen (500, 300) with e at (20, 10) gives mousePoint (480, 290), the
            ' origin on screen.
            mousePoint.X = (System.Windows.Forms.Cursor.Position.X - e.X)
            mousePoint.Y = (System.Windows.Forms.Cursor.Position.Y - e.Y)
        End Sub

        Private Sub SelectableImageControl_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter, Label1.MouseEnter
            isMouseOn = True
            ' Only the background changes here; the label turns white on the next Paint, since
            ' isMouseOn is now true.
            If Not re_selected Then
                Me.BackgroundImage = HoverImage
            Else
                Me.BackgroundImage = SelectedImage
            End If
        End Sub
        Private Sub SelectableImageControl_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave, Label1.MouseLeave
            isMouseOn = False
            ' Unselected controls go back to the normal image and colour; selected ones keep the
            ' selected image with white text.
            If Not re_selected Then
                Me.BackgroundImage = DefaultImage
                Label1.ForeColor = re_textcolor
            Else
                Me.BackgroundImage = SelectedImage
                Label1.ForeColor = Color.White
            End If
        End Sub
        Private Sub SelectableImageControl_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, Label1.MouseUp
            ' A release outside the bounds returns early, leaving whatever image is currently
            ' shown.
            If Not MouseIsOn() Then Return
            If Not re_selected Then
                Me.BackgroundImage = HoverImage
                Label1.ForeColor = re_textcolor
            Else
                Me.BackgroundImage = SelectedImage
                Label1.ForeColor = Color.White
            End If
        End Sub

        Private Function MouseIsOn() As Boolean
            Dim inside As Boolean
            Dim mouse As Point = System.Windows.Forms.Cursor.Position
            ' Bounds are inclusive: with mousePoint X 480 and Width 100, cursor X 580 counts as
            ' inside but 581 does not.
            Dim insideX As Boolean = ((mouse.X - mousePoint.X) >= 0) And ((mouse.X - mousePoint.X) <= Me.Width)
            If insideX Then
                Dim insideY As Boolean = ((mouse.Y - mousePoint.Y) >= 0) And ((mouse.Y - mousePoint.Y) <= Me.Height)
                If insideY Then
                    inside = True
                Else
                    inside = False
                End If
            Else
                inside = False
            End If
            Return inside
        End Function

        Private Sub SelectableImageControl_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
            ' Colour and text are reapplied on every repaint, so any property setter that calls
            ' Refresh brings the label up to date.
            If re_selected Or isMouseOn Then
                Label1.ForeColor = Color.White
            Else
                Label1.ForeColor = re_textcolor
            End If
            Label1.Text = DirectCast(re_caption, String)
        End Sub

        Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
            ' A click on Label1 goes to the label and not to the control, so it is forwarded here
            ' as the same event.
            RaiseEvent Activated(sender, e)
        End Sub

        Private Sub SelectableImageControl_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
            ' MouseClick fires for any mouse button, so every button activates the control.
            RaiseEvent Activated(sender, e)
        End Sub

    End Class
End Namespace
