Namespace Ui2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits App.Ui.GradientPanelForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.TabControl1 = New i.ExtendedTabControl
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.BackColor = System.Drawing.Color.Transparent
        Me.TabControl1.PrimaryColor = System.Drawing.Color.Transparent
        Me.TabControl1.SecondaryColor = System.Drawing.Color.Transparent
        Me.TabControl1.TertiaryColor = System.Drawing.Color.Transparent
        Me.TabControl1.HeaderColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(26, Byte), Integer))
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.UseVisualStyle = False
        Me.TabControl1.ShowBorder = False
        Me.TabControl1.AllowDrag = False
        Me.TabControl1.Location = New System.Drawing.Point(0, 30)
        Me.TabControl1.Renderer = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(553, 331)
        Me.TabControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.TabControl1.HighlightColor = System.Drawing.Color.White
        Me.TabControl1.BorderColor = System.Drawing.Color.White
        Me.TabControl1.TextColor = System.Drawing.Color.White
        Me.TabControl1.HoverColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.TabControl1.Image = Nothing
        Me.TabControl1.SelectedImage = Nothing
        Me.TabControl1.IconImage = Nothing
        Me.TabControl1.EnabledFlag = False
        Me.TabControl1.ItemHeight = 22
        Me.TabControl1.ItemSize = New System.Drawing.Size(0, 0)
        Me.TabControl1.TabIndex = 10
        Me.TabControl1.TabMargin = 105
        Me.TabControl1.MinWidth = 220
        Me.TabControl1.OrderIndex = -2
        Me.TabControl1.Gap = 15
        Me.TabControl1.Spacing = 1
        Me.TabControl1.VisibleFlag = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(553, 361)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "统计图模块"
        Me.Opacity = 0.0R
        Me.ShowIcon = False
        Me.Movable = False
        Me.Text = "统计图模块"
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As i.ExtendedTabControl
End Class
End Namespace
