Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ThemedPanel
Inherits System.Windows.Forms.Control

Private components As Object

<System.Diagnostics.DebuggerNonUserCode()> _
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
If disposing AndAlso Me.components IsNot Nothing Then
DirectCast(Me.components, IDisposable).Dispose()
End If
MyBase.Dispose(disposing)
End Sub

<System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
End Sub

End Class
End Namespace
