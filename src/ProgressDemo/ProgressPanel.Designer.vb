Namespace ProgressDemo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressIndicator1 = New ProgressControls.ProgressIndicator()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MyPanel1 = New App.Panels2.DoubleBufferedPanel()
        Me.MyPanel2 = New App.Panels2.DoubleBufferedPanel()
        Me.MyPanel1.SuspendLayout()
        Me.MyPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'ProgressIndicator1
        '
        Me.ProgressIndicator1.AnimationSpeed = 70
        Me.ProgressIndicator1.BackColor = System.Drawing.Color.Transparent
        Me.ProgressIndicator1.CircleSize = 0.6!
        Me.ProgressIndicator1.Location = New System.Drawing.Point(11, 11)
        Me.ProgressIndicator1.Name = "ProgressIndicator1"
        Me.ProgressIndicator1.NumberOfCircles = 11
        Me.ProgressIndicator1.NumberOfVisibleCircles = 10
        Me.ProgressIndicator1.Percentage = 0!
        Me.ProgressIndicator1.Size = New System.Drawing.Size(60, 60)
        Me.ProgressIndicator1.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(40, 40, 40)
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(185, 83)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "软件正在加载中..."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MyPanel1
        '
        Me.MyPanel1.BackColor = System.Drawing.Color.Transparent
        Me.MyPanel1.Controls.Add(Me.ProgressIndicator1)
        Me.MyPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.MyPanel1.Location = New System.Drawing.Point(0, 0)
        Me.MyPanel1.Name = "MyPanel1"
        Me.MyPanel1.Size = New System.Drawing.Size(86, 83)
        Me.MyPanel1.TabIndex = 14
        '
        'MyPanel2
        '
        Me.MyPanel2.BackColor = System.Drawing.Color.Transparent
        Me.MyPanel2.Controls.Add(Me.Label2)
        Me.MyPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyPanel2.Location = New System.Drawing.Point(86, 0)
        Me.MyPanel2.Name = "MyPanel2"
        Me.MyPanel2.Size = New System.Drawing.Size(185, 83)
        Me.MyPanel2.TabIndex = 15
        '
        'ProgressPanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(252, 252, 252)
        Me.Controls.Add(Me.MyPanel2)
        Me.Controls.Add(Me.MyPanel1)
        Me.DoubleBuffered = True
        Me.Name = "ProgressPanel"
        Me.Size = New System.Drawing.Size(271, 83)
        Me.MyPanel1.ResumeLayout(False)
        Me.MyPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgressIndicator1 As ProgressControls.ProgressIndicator
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MyPanel1 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents MyPanel2 As App.Panels2.DoubleBufferedPanel
End Class
End Namespace
