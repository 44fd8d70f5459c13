Namespace ProgressDashboard
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DashboardControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _ownedResource IsNot Nothing Then
                DisposeObject(_ownedResource)
            End If
        Finally
            DisposeContainer(Me, disposing)
        End Try
    End Sub

    Private _ownedResource As Object

    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Panel32 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView12 As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel42 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgressIndicator12 As ProgressControls.ProgressIndicator
    Friend WithEvents Panel52 As System.Windows.Forms.Panel
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker

    Private _connection As Object
    Private _progressState As DeferredAction
    Private _highlightColor As System.Drawing.Color

    Public Shadows Event MouseDown As System.EventHandler
    Public Event CompletedHandler As System.EventHandler
    Public Event CancelledHandler As System.EventHandler
    Public Event ColumnAdded As System.EventHandler
End Class
End Namespace
