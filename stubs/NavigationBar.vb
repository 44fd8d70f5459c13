' Stand-in for an outside navigation bar: a panel that shows its active band under a caption.
Imports System.ComponentModel

Namespace BS.NavigationBar
    Friend Enum NaviLayoutStyle
        StyleOffice2003 = 5
    End Enum

    Friend Class NaviBar
        Inherits Panel
        Implements ISupportInitialize

        Public Property LayoutStyle As NaviLayoutStyle
        Public Property VisibleLargeButtons As Integer
        Public Property ActiveBand As NaviBand

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            BorderStyle = BorderStyle.FixedSingle
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If ActiveBand IsNot Nothing Then ActiveBand.Dock = DockStyle.Fill
        End Sub
    End Class

    Friend Class NaviBand
        Inherits Panel
        Public ReadOnly ClientArea As New Panel With {.Dock = DockStyle.Fill}
        Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .Height = 26, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}

        Public Property LayoutStyle As NaviLayoutStyle
        Public Property SmallImage As Image

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            Controls.Add(ClientArea)
            Controls.Add(_caption)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            _caption.Text = Text
        End Sub
    End Class
End Namespace
