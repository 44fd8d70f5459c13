' Stand-in for an outside tab control: a WinForms TabControl whose pages host forms. The look
' settings the designers write are kept; the tab outline comes from the DrawTab event.
Imports System.Drawing.Drawing2D

Namespace k
    Friend Class PageDescriptor
        Inherits TabPage
        Public ReadOnly Form As Form

        Public Sub New(ByVal hosted As Form)
            MyBase.New(hosted.Text)
            Form = hosted
            hosted.TopLevel = False
            hosted.FormBorderStyle = FormBorderStyle.None
            hosted.Dock = DockStyle.Fill
            Controls.Add(hosted)
        End Sub
    End Class
End Namespace

Namespace i
    Friend Class ExtendedTabControl
        Inherits TabControl

        Public Class PageSettings
            Inherits EventArgs
            Public Points As Point()
            Public Width As Integer
            Public Position As Integer
        End Class

        Public Class PageCollection
            Private ReadOnly _owner As ExtendedTabControl

            Public Sub New(ByVal owner As ExtendedTabControl)
                _owner = owner
            End Sub

            ''' <summary>Hosts the form in a new page, selects it and returns the page.</summary>
            Public Function AddForm(ByVal form As Form) As k.PageDescriptor
                Dim page As New k.PageDescriptor(form)
                AddHandler form.FormClosed, Sub() _owner.TabPages.Remove(page)
                _owner.TabPages.Add(page)
                form.Show()
                Activate(page)
                Return page
            End Function

            Public Sub Activate(ByVal page As k.PageDescriptor)
                If _owner.TabPages.Contains(page) Then _owner.SelectedTab = page
            End Sub
        End Class

        Public Event DrawTab(ByVal sender As Object, ByVal e As PageSettings)
        Public ReadOnly Pages As PageCollection

        ''' <summary>
        ''' Of these settings, OnDrawItem reads only SecondBackColor, HoverColor, BorderColor and
        ''' SmoothingMode, and ItemHeight serves ItemSize. The rest are only stored, so the images,
        ''' rounded corners and shadows a designer sets do not show in this stub.
        ''' </summary>
        Public Property FirstBackColor As Color
        Public Property SecondBackColor As Color
        Public Property ThirdColor As Color
        Public Property BorderColor As Color
        Public Property PrimaryColor As Color
        Public Property SecondaryColor As Color
        Public Property TertiaryColor As Color
        Public Property HeaderColor As Color
        Public Property TextColor As Color = Color.Black
        Public Property HighlightColor As Color
        Public Property ShadowColor As Color
        Public Property HoverColor As Color
        Public Property AutoSizeEnabled As Boolean
        Public Property RoundedCorners As Boolean
        Public Property ShowShadow As Boolean
        Public Property UseVisualStyle As Boolean
        Public Property ShowBorder As Boolean
        Public Property VisibleBorder As Boolean
        Public Property AllowDrag As Boolean
        Public Property EnabledFlag As Boolean
        Public Property VisibleFlag As Boolean
        Public Property TopMost As Boolean
        Public Property NormalBackImage As Image
        Public Property HoverBackImage As Image
        Public Property PressedBackImage As Image
        Public Property Image As Image
        Public Property SelectedImage As Image
        Public Property IconImage As Image
        Public Property PreferredItemSize As Size
        Public Property CornerRadius As Integer
        Public Property GripWidth As Integer
        Public Property Spacing As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingBottom As Integer
        Public Property IconSize As Integer
        Public Property TabMargin As Integer
        Public Property MinWidth As Integer
        Public Property OrderIndex As Integer
        Public Property Gap As Integer
        Public Property Renderer As Object
        Public Property SmoothingMode As SmoothingMode
        Public Property ItemHeight As Integer

        ''' <summary>A height of 0 takes ItemHeight, or 20 without it, so the tabs stay visible.</summary>
        Public Shadows Property ItemSize As Size
            Get
                Return MyBase.ItemSize
            End Get
            Set(ByVal value As Size)
                MyBase.ItemSize = If(value.Height > 0, value, New Size(value.Width, If(ItemHeight > 0, ItemHeight, 20)))
            End Set
        End Property

        Public Sub New()
            Pages = New PageCollection(Me)
            DrawMode = TabDrawMode.OwnerDrawFixed
        End Sub

        ''' <summary>A double click on a tab closes the form it hosts, and so the page.</summary>
        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            For index As Integer = 0 To TabCount - 1
                If GetTabRect(index).Contains(e.Location) AndAlso TypeOf TabPages(index) Is k.PageDescriptor Then
                    DirectCast(TabPages(index), k.PageDescriptor).Form.Close()
                    Return
                End If
            Next
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            Dim bounds As Rectangle = GetTabRect(e.Index)
            Dim settings As New PageSettings With {.Width = bounds.Width, .Position = bounds.Width \ 2}
            settings.Points = {New Point(0, bounds.Height), New Point(0, 0), New Point(bounds.Width, 0), New Point(bounds.Width, bounds.Height)}
            RaiseEvent DrawTab(Me, settings)
            Dim outline As Point() = settings.Points.Select(Function(p) New Point(bounds.X + p.X, bounds.Y + p.Y)).ToArray()
            Dim selected As Boolean = (e.Index = SelectedIndex)
            e.Graphics.SmoothingMode = SmoothingMode
            Using fill As New SolidBrush(If(selected, HoverColor, SecondBackColor)), pen As New Pen(BorderColor)
                e.Graphics.FillPolygon(fill, outline)
                e.Graphics.DrawPolygon(pen, outline)
            End Using
            TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, bounds, If(selected, Color.Black, ForeColor))
        End Sub
    End Class
End Namespace
