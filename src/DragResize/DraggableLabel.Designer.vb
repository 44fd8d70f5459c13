Namespace DragResize
    Partial Class DraggableLabel
        ' The label has no parts of its own; New sets its look after this runs.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.SuspendLayout()
            Me.Name = "DraggableLabel"
            Me.ResumeLayout(False)
        End Sub
    End Class
End Namespace
