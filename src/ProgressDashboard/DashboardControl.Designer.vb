Namespace ProgressDashboard
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DashboardControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                DisposeObject(components)
            End If
        Finally
            DisposeContainer(Me, disposing)
        End Try
    End Sub

    Private components As Object

    Private Sub DisposeObject(ByVal resource As Object)
        DirectCast(resource, System.IDisposable).Dispose()
    End Sub

    Private Sub DisposeContainer(ByVal control As DashboardControl, ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ' The grid with a header bar (Label1) above and a pager below: Button6 first, Button5 back
    ' three, Button4 back one, Label4 the page, Button1 on one, Button2 on three, Button3 last,
    ' Label7 the record count. Panel5 with ProgressIndicator1 covers the grid while a load runs.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim pager As System.Windows.Forms.Button()
        components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ProgressIndicator1 = New ProgressControls.ProgressIndicator()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(CType(components, System.ComponentModel.IContainer))
        Me.Timer1.Interval = 100
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Height = 30
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label4.SetBounds(99, 8, 90, 24)
        pager = {Me.Button6, Me.Button5, Me.Button4, Me.Button1, Me.Button2, Me.Button3}
        For index As Integer = 0 To pager.Length - 1
            pager(index).Text = {"|<", "<<", "<", ">", ">>", ">|"}(index)
            pager(index).Enabled = False
            pager(index).SetBounds(3 + index * 33 + If(index > 2, 90, 0), 8, 30, 24)
            Me.Panel4.Controls.Add(pager(index))
        Next
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Width = 294
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Height = 40
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 60
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ProgressIndicator1.SetBounds(20, 20, 60, 60)
        Me.Panel5.Controls.Add(Me.ProgressIndicator1)
        Me.Panel5.Size = New System.Drawing.Size(100, 100)
        Me.Panel5.Visible = False
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.DataGridView1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(600, 400)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker

    Private _connection As Object
    Private _progressState As DeferredAction
    Private _highlightColor As System.Drawing.Color

    Public Shadows Event MouseDown As System.EventHandler
    Public Event GridMouseUp As System.EventHandler
    Public Event GridMouseClick As System.EventHandler
    Public Event ColumnAdded As System.EventHandler
End Class
End Namespace
