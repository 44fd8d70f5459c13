' Paints with double buffering and hides MouseLeave while the pointer is still over its client
' area, even over a child control. Each added child forwards its MouseLeave to HandleMouseLeave,
' which raises the panel's event only once the pointer is outside the panel.
Namespace App.Panels2
Partial Friend Class DoubleBufferedPanel

    Inherits Panel
    Public Sub New()
        InitializePanel(Me)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.UpdateStyles()
    End Sub
    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        Dim ctl As Control = e.Control
        AddHandler ctl.MouseLeave, AddressOf HandleMouseLeave
        MyBase.OnControlAdded(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        Dim rect = Me.RectangleToScreen(Me.ClientRectangle)
        ' The client rectangle is converted to screen coordinates because MousePosition is in
        ' screen coordinates.
        If Not rect.Contains(Control.MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub
    Public Sub HandleMouseLeave(sender As Object, e As EventArgs)
        Dim rect = RectangleToScreen(ClientRectangle)
        If Not rect.Contains(MousePosition) Then
            ' Calls the base directly, so this check is the only one applied.
            MyBase.OnMouseLeave(e)
        End If
    End Sub

End Class
End Namespace
