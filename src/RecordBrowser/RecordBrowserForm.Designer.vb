Namespace RecordBrowser
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordBrowserForm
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
    '可以使用 Windows 窗体设计器修改它。
    '不能使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MyPanel1 = New App.Panels2.DoubleBufferedPanel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PngButton1 = New dp.PngButton()
        Me.MtSplitter1 = New BS.NavigationBar.MTSplitter()
        Me.MyPanel2 = New App.Panels2.DoubleBufferedPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BalanceBox = New CustomTextBox.ContextMenuTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ItemCodeBox = New CustomTextBox.ContextMenuTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ItemNameBox = New CustomTextBox.ContextMenuTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AmountBox = New CustomTextBox.ContextMenuTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.RemarkBox = New CustomTextBox.ContextMenuTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MyPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MyPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MyPanel1
        '
        Me.MyPanel1.Controls.Add(Me.TreeView1)
        Me.MyPanel1.Controls.Add(Me.ToolStrip1)
        Me.MyPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.MyPanel1.Location = New System.Drawing.Point(0, 0)
        Me.MyPanel1.Name = "MyPanel1"
        Me.MyPanel1.Size = New System.Drawing.Size(200, 369)
        Me.MyPanel1.TabIndex = 8
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 25)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(200, 344)
        Me.TreeView1.TabIndex = 3
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(200, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton1.Text = "刷新列表"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'PngButton1
        '
        Me.PngButton1.BackColor = System.Drawing.Color.Transparent
        Me.PngButton1.NormalImage = Nothing
        Me.PngButton1.Caption = ""
        Me.PngButton1.HoverImage = Nothing
        Me.PngButton1.Alpha = 255
        Me.PngButton1.TransparentColor = System.Drawing.Color.White
        Me.PngButton1.DisabledImage = Nothing
        Me.PngButton1.Location = New System.Drawing.Point(641, 0)
        Me.PngButton1.Name = "PngButton1"
        Me.PngButton1.Size = New System.Drawing.Size(45, 30)
        Me.PngButton1.TabIndex = 7
        '
        'MtSplitter1
        '
        Me.MtSplitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.MtSplitter1.Enabled = False
        Me.MtSplitter1.Location = New System.Drawing.Point(200, 0)
        Me.MtSplitter1.Name = "MtSplitter1"
        Me.MtSplitter1.Size = New System.Drawing.Size(5, 369)
        Me.MtSplitter1.SplitterBorderColor = System.Drawing.Color.Transparent
        Me.MtSplitter1.SplitterDarkColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.MtSplitter1.SplitterLightColor = System.Drawing.SystemColors.Control
        Me.MtSplitter1.SplitterPaintAngle = 90.0!
        Me.MtSplitter1.TabIndex = 20
        Me.MtSplitter1.TabStop = False
        '
        'MyPanel2
        '
        Me.MyPanel2.Controls.Add(Me.Label6)
        Me.MyPanel2.Controls.Add(Me.BalanceBox)
        Me.MyPanel2.Controls.Add(Me.Label5)
        Me.MyPanel2.Controls.Add(Me.ItemCodeBox)
        Me.MyPanel2.Controls.Add(Me.Label1)
        Me.MyPanel2.Controls.Add(Me.Label2)
        Me.MyPanel2.Controls.Add(Me.ItemNameBox)
        Me.MyPanel2.Controls.Add(Me.Label8)
        Me.MyPanel2.Controls.Add(Me.DateTimePicker1)
        Me.MyPanel2.Controls.Add(Me.Label7)
        Me.MyPanel2.Controls.Add(Me.Label4)
        Me.MyPanel2.Controls.Add(Me.AmountBox)
        Me.MyPanel2.Controls.Add(Me.CheckBox1)
        Me.MyPanel2.Controls.Add(Me.Button1)
        Me.MyPanel2.Controls.Add(Me.RemarkBox)
        Me.MyPanel2.Controls.Add(Me.Label3)
        Me.MyPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyPanel2.Location = New System.Drawing.Point(207, 0)
        Me.MyPanel2.Name = "MyPanel2"
        Me.MyPanel2.Size = New System.Drawing.Size(480, 369)
        Me.MyPanel2.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(211, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "标签③"
        '
        'BalanceBox
        '
        Me.BalanceBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BalanceBox.Location = New System.Drawing.Point(97, 65)
        Me.BalanceBox.MaxLength = 200
        Me.BalanceBox.Name = "BalanceBox"
        Me.BalanceBox.ReadOnly = True
        Me.BalanceBox.PromptText = ""
        Me.BalanceBox.ShowCustomMenu = True
        Me.BalanceBox.Size = New System.Drawing.Size(107, 21)
        Me.BalanceBox.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "标签②"
        '
        'ItemCodeBox
        '
        Me.ItemCodeBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemCodeBox.Location = New System.Drawing.Point(96, 24)
        Me.ItemCodeBox.MaxLength = 200
        Me.ItemCodeBox.Name = "ItemCodeBox"
        Me.ItemCodeBox.ReadOnly = True
        Me.ItemCodeBox.PromptText = ""
        Me.ItemCodeBox.ShowCustomMenu = True
        Me.ItemCodeBox.Size = New System.Drawing.Size(107, 21)
        Me.ItemCodeBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "标签①"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(210, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "标签的测试"
        '
        'ItemNameBox
        '
        Me.ItemNameBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemNameBox.Location = New System.Drawing.Point(276, 25)
        Me.ItemNameBox.MaxLength = 200
        Me.ItemNameBox.Name = "ItemNameBox"
        Me.ItemNameBox.ReadOnly = True
        Me.ItemNameBox.PromptText = ""
        Me.ItemNameBox.ShowCustomMenu = True
        Me.ItemNameBox.Size = New System.Drawing.Size(186, 21)
        Me.ItemNameBox.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(31, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "标签的测试"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(96, 107)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(107, 21)
        Me.DateTimePicker1.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(210, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "标签③"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 154)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "标签的名称"
        '
        'AmountBox
        '
        Me.AmountBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AmountBox.Font = New System.Drawing.Font(eh.StringTable.pjp(7218), 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AmountBox.Location = New System.Drawing.Point(96, 146)
        Me.AmountBox.MaxLength = 20
        Me.AmountBox.Name = "AmountBox"
        Me.AmountBox.PromptText = ""
        Me.AmountBox.ShowCustomMenu = True
        Me.AmountBox.Size = New System.Drawing.Size(107, 29)
        Me.AmountBox.TabIndex = 4
        Me.AmountBox.TextDataType = CustomTextBox.ContextMenuTextBox.TextKind.Number
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(33, 315)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "复选框1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(358, 307)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 42)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "保存"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'RemarkBox
        '
        Me.RemarkBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RemarkBox.Location = New System.Drawing.Point(33, 215)
        Me.RemarkBox.MaxLength = 200
        Me.RemarkBox.Multiline = True
        Me.RemarkBox.Name = "RemarkBox"
        Me.RemarkBox.PromptText = ""
        Me.RemarkBox.ShowCustomMenu = True
        Me.RemarkBox.Size = New System.Drawing.Size(429, 77)
        Me.RemarkBox.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 191)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "标签的测试"
        '
        'RecordBrowserForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(687, 369)
        Me.Controls.Add(Me.MyPanel2)
        Me.Controls.Add(Me.MtSplitter1)
        Me.Controls.Add(Me.MyPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "主窗体"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "主窗体"
        Me.MyPanel1.ResumeLayout(False)
        Me.MyPanel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MyPanel2.ResumeLayout(False)
        Me.MyPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MyPanel1 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PngButton1 As dp.PngButton
    Friend WithEvents MtSplitter1 As BS.NavigationBar.MTSplitter
    Friend WithEvents MyPanel2 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BalanceBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ItemCodeBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ItemNameBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AmountBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RemarkBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
End Namespace
