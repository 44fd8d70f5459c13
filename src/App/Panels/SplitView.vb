' A clickable tile shows three text labels over a panel and swaps its own background image as the
' mouse enters, leaves, presses and releases. Each image and text property stores its value,
' pushes it to the matching child or background, and repaints. The tile and its children share one
' set of mouse handlers, so the tile reacts the same wherever the pointer is. A press records the
' tile's screen origin, and the release handler uses it to test whether the pointer is still over
' the tile.
Namespace App.Panels
Class SplitView

    Friend Event Activated As EventHandler

    Dim _HoverImage As Image
    Dim _PressedImage As Image
    Dim _DisabledImage As Image
    Dim _NormalImage As Image
    ''' <summary>
    ''' 主标题内容
    ''' </summary>
    Dim _Title As String = ""
    ''' <summary>
    ''' 次标题内容
    ''' </summary>
    Dim _Subtitle As String = ""
    Dim _Footer As String = ""
    Dim _TintColor As Color = Color.White
    ''' <summary>
    ''' Setting TintColor or Alpha only stores the value and repaints.
    ''' </summary>
    Dim _Alpha As Integer = 255

    ''' <summary>
    ''' Screen position of the tile's top-left corner at the last press. It stays at (0, 0) until
    ''' the first MouseDown.
    ''' </summary>
    Dim _PressOrigin As Point

    Public Property NormalImage As Image
        Get
            Return _NormalImage
        End Get
        Set(value As Image)
            _NormalImage = value
            ' Unlike the other three images, this one is shown on Panel2 rather than on the tile,
            ' so the mouse handlers never replace it.
            Panel2.BackgroundImage = _NormalImage
            Refresh()
        End Set
    End Property

    Public Property HoverImage As Image
        Get
            Return _HoverImage
        End Get
        Set(value As Image)
            _HoverImage = value
            ' Assigning a state image also shows it at once, so the last one set stays visible
            ' until the mouse next reaches the tile.
            BackgroundImage = _HoverImage
            Refresh()
        End Set
    End Property

    Public Property PressedImage As Image
        Get
            Return _PressedImage
        End Get
        Set(value As Image)
            _PressedImage = value
            BackgroundImage = _PressedImage
            Refresh()
        End Set
    End Property

    Public Property DisabledImage As Image
        Get
            Return _DisabledImage
        End Get
        Set(value As Image)
            _DisabledImage = value
            BackgroundImage = _DisabledImage
            Refresh()
        End Set
    End Property

    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
            Label1.Text = _Title
            Refresh()
        End Set
    End Property

    Public Property Subtitle As String
        Get
            Return _Subtitle
        End Get
        Set(value As String)
            _Subtitle = value
            Label2.Text = _Subtitle
            Refresh()
        End Set
    End Property

    Public Property Footer As String
        Get
            Return _Footer
        End Get
        Set(value As String)
            _Footer = value
            Label3.Text = _Footer
            Refresh()
        End Set
    End Property

    Public Property TintColor As Color
        Get
            Return _TintColor
        End Get
        Set(value As Color)
            _TintColor = value
            Refresh()
        End Set
    End Property

    Public Property Alpha As Integer
        Get
            Return _Alpha
        End Get
        Set(value As Integer)
            _Alpha = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Only clicks on the labels and Panel2 raise Activated, so a click on the tile's bare
    ''' background does not. The child that was clicked, not the tile, is passed as sender.
    ''' </summary>
    Private Sub Control_Click(sender As Object, e As System.EventArgs) Handles Label1.Click, Panel2.Click, Label2.Click, Label3.Click
        RaiseEvent Activated(sender, e)
    End Sub

    ''' <summary>
    ''' Pressing shows DisabledImage and stores the screen position of this control's top-left
    ''' corner, whichever child label or panel was pressed, as IsCursorInside measures from it.
    ''' </summary>
    Private Sub SplitView_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, Label1.MouseDown, Panel2.MouseDown, Label2.MouseDown, Label3.MouseDown
        BackgroundImage = DisabledImage
        _PressOrigin.X = PointToScreen(Point.Empty).X
        _PressOrigin.Y = PointToScreen(Point.Empty).Y
    End Sub

    Private Sub SplitView_MouseEnter(sender As Object, e As System.EventArgs) Handles MyBase.MouseEnter, Label1.MouseEnter, Panel2.MouseEnter, Label2.MouseEnter, Label3.MouseEnter
        ' Entering shows PressedImage and leaving shows HoverImage. Because the children share
        ' these handlers, moving from the tile onto a label fires a leave and then an enter.
        BackgroundImage = PressedImage
    End Sub

    Private Sub SplitView_MouseLeave(sender As Object, e As System.EventArgs) Handles MyBase.MouseLeave, Label1.MouseLeave, Panel2.MouseLeave, Label2.MouseLeave, Label3.MouseLeave
        BackgroundImage = HoverImage
    End Sub

    Private Sub SplitView_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, Label1.MouseUp, Panel2.MouseUp, Label2.MouseUp, Label3.MouseUp
        ' After a release outside the tile, DisabledImage stays until the pointer enters again.
        If IsCursorInside() Then
            BackgroundImage = PressedImage
        End If
    End Sub

    ''' <summary>
    ''' MousePosition and the stored origin are both in screen coordinates, and both bounds are
    ''' inclusive. With origin X 100 and Width 200, a cursor X of 300 gives 200 &lt;= 200 and counts
    ''' as inside, while 301 does not. Y is then checked the same way against Height.
    ''' </summary>
    Private Function IsCursorInside() As Boolean
        Dim p As Point = MousePosition
        Dim insideX As Boolean = p.X - _PressOrigin.X >= 0 And p.X - _PressOrigin.X <= Width
        If insideX Then
            If p.Y - _PressOrigin.Y >= 0 And p.Y - _PressOrigin.Y <= Height Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
End Class
End Namespace
