Namespace TreeBrowser
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeBrowserForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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
    '可以使用 Windows 窗体设计器修改它。 不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.PngButton1 = New dp.PngButton
        Me.MyPanel3 = New App.Panels2.DoubleBufferedPanel
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.MtSplitter1 = New BS.NavigationBar.MTSplitter
        Me.MyPanel4 = New App.Panels2.DoubleBufferedPanel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Tsjbh = New CustomTextBox.ContextMenuTextBox
        Me.Tsjmc = New CustomTextBox.ContextMenuTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Txh = New CustomTextBox.ContextMenuTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Tbh = New CustomTextBox.ContextMenuTextBox
        Me.Tbz = New CustomTextBox.ContextMenuTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Tmc = New CustomTextBox.ContextMenuTextBox
        Me.MyPanel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MyPanel4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PngButton1
        '
        Me.PngButton1.BackColor = System.Drawing.Color.Transparent
        Me.PngButton1.NormalImage = Nothing
        Me.PngButton1.Caption = ""
        Me.PngButton1.HoverImage = Nothing
        Me.PngButton1.BorderWidth = 255
        Me.PngButton1.ButtonBackColor = System.Drawing.Color.White
        Me.PngButton1.DisabledImage = Nothing
        Me.PngButton1.Location = New System.Drawing.Point(574, 0)
        Me.PngButton1.Name = "PngButton1"
        Me.PngButton1.Size = New System.Drawing.Size(45, 30)
        Me.PngButton1.TabIndex = 5
        '
        'MyPanel3
        '
        Me.MyPanel3.Controls.Add(Me.TreeView1)
        Me.MyPanel3.Controls.Add(Me.Splitter2)
        Me.MyPanel3.Controls.Add(Me.ToolStrip1)
        Me.MyPanel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.MyPanel3.Location = New System.Drawing.Point(0, 0)
        Me.MyPanel3.Name = "MyPanel3"
        Me.MyPanel3.Size = New System.Drawing.Size(199, 405)
        Me.MyPanel3.TabIndex = 2
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 28)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(199, 377)
        Me.TreeView1.TabIndex = 4
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Enabled = False
        Me.Splitter2.Location = New System.Drawing.Point(0, 25)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(199, 3)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(199, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton1.Text = "文本查询"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton2.Text = "删除车辆"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = AppResources.ImageResources.LoadBitmap1912()
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "显示预警车辆"
        '
        'MtSplitter1
        '
        Me.MtSplitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.MtSplitter1.Enabled = False
        Me.MtSplitter1.Location = New System.Drawing.Point(199, 0)
        Me.MtSplitter1.Name = "MtSplitter1"
        Me.MtSplitter1.Size = New System.Drawing.Size(5, 405)
        Me.MtSplitter1.SplitterBorderColor = System.Drawing.Color.Transparent
        Me.MtSplitter1.SplitterDarkColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.MtSplitter1.SplitterLightColor = System.Drawing.SystemColors.Control
        Me.MtSplitter1.SplitterPaintAngle = 90.0!
        Me.MtSplitter1.TabIndex = 12
        Me.MtSplitter1.TabStop = False
        '
        'MyPanel4
        '
        Me.MyPanel4.Controls.Add(Me.GroupBox2)
        Me.MyPanel4.Controls.Add(Me.GroupBox1)
        Me.MyPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyPanel4.Location = New System.Drawing.Point(204, 0)
        Me.MyPanel4.Name = "MyPanel4"
        Me.MyPanel4.Size = New System.Drawing.Size(412, 405)
        Me.MyPanel4.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Tsjbh)
        Me.GroupBox2.Controls.Add(Me.Tsjmc)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(375, 89)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'Tsjbh
        '
        Me.Tsjbh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tsjbh.Location = New System.Drawing.Point(123, 20)
        Me.Tsjbh.Name = "Tsjbh"
        Me.Tsjbh.ReadOnly = True
        Me.Tsjbh.PromptText = ""
        Me.Tsjbh.ShowCustomMenu = True
        Me.Tsjbh.Size = New System.Drawing.Size(199, 21)
        Me.Tsjbh.TabIndex = 0
        '
        'Tsjmc
        '
        Me.Tsjmc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tsjmc.Location = New System.Drawing.Point(122, 57)
        Me.Tsjmc.Name = "Tsjmc"
        Me.Tsjmc.ReadOnly = True
        Me.Tsjmc.PromptText = ""
        Me.Tsjmc.ShowCustomMenu = True
        Me.Tsjmc.Size = New System.Drawing.Size(200, 21)
        Me.Tsjmc.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 12)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "品牌名称："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 12)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "品牌名称："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Txh)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Tbh)
        Me.GroupBox1.Controls.Add(Me.Tbz)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Tmc)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 119)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(375, 272)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(99, 234)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "是否启用"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Txh
        '
        Me.Txh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txh.Location = New System.Drawing.Point(99, 27)
        Me.Txh.Name = "Txh"
        Me.Txh.ReadOnly = True
        Me.Txh.PromptText = ""
        Me.Txh.ShowCustomMenu = True
        Me.Txh.Size = New System.Drawing.Size(223, 21)
        Me.Txh.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "品牌名称："
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(215, 226)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 31)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "修改"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Tbh
        '
        Me.Tbh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tbh.Location = New System.Drawing.Point(99, 65)
        Me.Tbh.Name = "Tbh"
        Me.Tbh.ReadOnly = True
        Me.Tbh.PromptText = ""
        Me.Tbh.ShowCustomMenu = True
        Me.Tbh.Size = New System.Drawing.Size(223, 21)
        Me.Tbh.TabIndex = 3
        '
        'Tbz
        '
        Me.Tbz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tbz.Location = New System.Drawing.Point(99, 135)
        Me.Tbz.Multiline = True
        Me.Tbz.Name = "Tbz"
        Me.Tbz.PromptText = ""
        Me.Tbz.ShowCustomMenu = True
        Me.Tbz.Size = New System.Drawing.Size(223, 75)
        Me.Tbz.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "停用："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "编号："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "长宽："
        '
        'Tmc
        '
        Me.Tmc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tmc.Location = New System.Drawing.Point(99, 101)
        Me.Tmc.Name = "Tmc"
        Me.Tmc.PromptText = ""
        Me.Tmc.ShowCustomMenu = True
        Me.Tmc.Size = New System.Drawing.Size(223, 21)
        Me.Tmc.TabIndex = 4
        '
        'TreeBrowserForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(616, 405)
        Me.Controls.Add(Me.MyPanel4)
        Me.Controls.Add(Me.MtSplitter1)
        Me.Controls.Add(Me.MyPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TreeBrowserForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TreeBrowserForm"
        Me.MyPanel3.ResumeLayout(False)
        Me.MyPanel3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MyPanel4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MyPanel3 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents PngButton1 As dp.PngButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MtSplitter1 As BS.NavigationBar.MTSplitter
    Friend WithEvents MyPanel4 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Tsjbh As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Tsjmc As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Txh As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Tbh As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Tbz As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Tmc As CustomTextBox.ContextMenuTextBox
End Class
End Namespace
