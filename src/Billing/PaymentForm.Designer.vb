Namespace Billing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                CType(components, System.IDisposable).Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As Object

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.付款ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(CType(Me.components, System.ComponentModel.IContainer))
        Me.MyPanel3 = New App.Panels2.DoubleBufferedPanel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MtSplitter1 = New BS.NavigationBar.MTSplitter()
        Me.MyPanel4 = New App.Panels2.DoubleBufferedPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.项目编号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.项目名称 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.金额 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.备注 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.序号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Tyje = New CustomTextBox.ContextMenuTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ItemCodeBox = New CustomTextBox.ContextMenuTextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ItemNameBox = New CustomTextBox.ContextMenuTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RemarkBox = New CustomTextBox.ContextMenuTextBox()
        Me.AmountBox = New CustomTextBox.ContextMenuTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MyPanel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MyPanel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        '付款ToolStripMenuItem
        '
        Me.付款ToolStripMenuItem.Name = eh.StringTable.pjp(21316)
        Me.付款ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.付款ToolStripMenuItem.Text = eh.StringTable.pjp(21358)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.付款ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = eh.StringTable.pjp(21366)
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        'MyPanel3
        '
        Me.MyPanel3.Controls.Add(Me.TreeView1)
        Me.MyPanel3.Controls.Add(Me.ToolStrip1)
        Me.MyPanel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.MyPanel3.Location = New System.Drawing.Point(0, 0)
        Me.MyPanel3.Name = eh.StringTable.pjp(21404)
        Me.MyPanel3.Size = New System.Drawing.Size(200, 374)
        Me.MyPanel3.TabIndex = 88
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 25)
        Me.TreeView1.Name = eh.StringTable.pjp(21424)
        Me.TreeView1.Size = New System.Drawing.Size(200, 349)
        Me.TreeView1.TabIndex = 37
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = eh.StringTable.pjp(5210)
        Me.ToolStrip1.Size = New System.Drawing.Size(200, 25)
        Me.ToolStrip1.TabIndex = 36
        Me.ToolStrip1.Text = eh.StringTable.pjp(5210)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = eh.StringTable.pjp(5234)
        Me.ToolStripButton1.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton1.Text = eh.StringTable.pjp(21446)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = eh.StringTable.pjp(5278)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'MtSplitter1
        '
        Me.MtSplitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.MtSplitter1.Enabled = False
        Me.MtSplitter1.Location = New System.Drawing.Point(200, 0)
        Me.MtSplitter1.Name = eh.StringTable.pjp(5918)
        Me.MtSplitter1.Size = New System.Drawing.Size(5, 374)
        Me.MtSplitter1.SplitterBorderColor = System.Drawing.Color.Transparent
        Me.MtSplitter1.SplitterDarkColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.MtSplitter1.SplitterLightColor = System.Drawing.SystemColors.Control
        Me.MtSplitter1.SplitterPaintAngle = 90.0!
        Me.MtSplitter1.TabIndex = 90
        Me.MtSplitter1.TabStop = False
        '
        'MyPanel4
        '
        Me.MyPanel4.Controls.Add(Me.TabControl1)
        Me.MyPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyPanel4.Location = New System.Drawing.Point(207, 0)
        Me.MyPanel4.Name = eh.StringTable.pjp(21458)
        Me.MyPanel4.Size = New System.Drawing.Size(473, 374)
        Me.MyPanel4.TabIndex = 91
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = eh.StringTable.pjp(5892)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(473, 374)
        Me.TabControl1.TabIndex = 34
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = eh.StringTable.pjp(21478)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(465, 348)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = eh.StringTable.pjp(21498)
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.项目编号, Me.项目名称, Me.金额, Me.备注, Me.序号})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = eh.StringTable.pjp(21510)
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(459, 342)
        Me.DataGridView1.TabIndex = 0
        '
        '项目编号
        '
        Me.项目编号.DataPropertyName = eh.StringTable.pjp(21540)
        Me.项目编号.HeaderText = eh.StringTable.pjp(21540)
        Me.项目编号.Name = eh.StringTable.pjp(21540)
        Me.项目编号.ReadOnly = True
        Me.项目编号.Visible = False
        '
        '项目名称
        '
        Me.项目名称.DataPropertyName = eh.StringTable.pjp(21552)
        Me.项目名称.HeaderText = eh.StringTable.pjp(21552)
        Me.项目名称.Name = eh.StringTable.pjp(21552)
        Me.项目名称.ReadOnly = True
        '
        '金额
        '
        Me.金额.DataPropertyName = eh.StringTable.pjp(21564)
        Me.金额.HeaderText = eh.StringTable.pjp(21564)
        Me.金额.Name = eh.StringTable.pjp(21564)
        Me.金额.ReadOnly = True
        '
        '备注
        '
        Me.备注.DataPropertyName = eh.StringTable.pjp(21572)
        Me.备注.HeaderText = eh.StringTable.pjp(21572)
        Me.备注.Name = eh.StringTable.pjp(21572)
        Me.备注.ReadOnly = True
        '
        '序号
        '
        Me.序号.DataPropertyName = eh.StringTable.pjp(8486)
        Me.序号.HeaderText = eh.StringTable.pjp(8486)
        Me.序号.Name = eh.StringTable.pjp(8486)
        Me.序号.ReadOnly = True
        Me.序号.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Tyje)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.ItemCodeBox)
        Me.TabPage2.Controls.Add(Me.DateTimePicker1)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.ItemNameBox)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.RemarkBox)
        Me.TabPage2.Controls.Add(Me.AmountBox)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = eh.StringTable.pjp(21580)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(465, 348)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = eh.StringTable.pjp(21600)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(198, 67)
        Me.Label6.Name = eh.StringTable.pjp(7846)
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = eh.StringTable.pjp(21612)
        '
        'Tyje
        '
        Me.Tyje.Location = New System.Drawing.Point(84, 63)
        Me.Tyje.MaxLength = 200
        Me.Tyje.Name = eh.StringTable.pjp(21618)
        Me.Tyje.ReadOnly = True
        Me.Tyje.PromptText = ""
        Me.Tyje.ShowCustomMenu = True
        Me.Tyje.Size = New System.Drawing.Size(107, 21)
        Me.Tyje.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 66)
        Me.Label5.Name = eh.StringTable.pjp(7822)
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = eh.StringTable.pjp(21630)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 105)
        Me.Label8.Name = eh.StringTable.pjp(14874)
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = eh.StringTable.pjp(21646)
        '
        'ItemCodeBox
        '
        Me.ItemCodeBox.Location = New System.Drawing.Point(84, 23)
        Me.ItemCodeBox.MaxLength = 200
        Me.ItemCodeBox.Name = eh.StringTable.pjp(21664)
        Me.ItemCodeBox.ReadOnly = True
        Me.ItemCodeBox.PromptText = ""
        Me.ItemCodeBox.ShowCustomMenu = True
        Me.ItemCodeBox.Size = New System.Drawing.Size(107, 21)
        Me.ItemCodeBox.TabIndex = 1
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(84, 101)
        Me.DateTimePicker1.Name = eh.StringTable.pjp(21674)
        Me.DateTimePicker1.Size = New System.Drawing.Size(107, 21)
        Me.DateTimePicker1.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 27)
        Me.Label1.Name = eh.StringTable.pjp(3012)
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = eh.StringTable.pjp(21708)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(198, 28)
        Me.Label2.Name = eh.StringTable.pjp(3164)
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = eh.StringTable.pjp(21722)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(198, 143)
        Me.Label7.Name = eh.StringTable.pjp(14822)
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = eh.StringTable.pjp(21612)
        '
        'ItemNameBox
        '
        Me.ItemNameBox.Location = New System.Drawing.Point(264, 23)
        Me.ItemNameBox.MaxLength = 200
        Me.ItemNameBox.Name = eh.StringTable.pjp(21736)
        Me.ItemNameBox.ReadOnly = True
        Me.ItemNameBox.PromptText = ""
        Me.ItemNameBox.ShowCustomMenu = True
        Me.ItemNameBox.Size = New System.Drawing.Size(186, 21)
        Me.ItemNameBox.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 142)
        Me.Label4.Name = eh.StringTable.pjp(7798)
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = eh.StringTable.pjp(21746)
        '
        'RemarkBox
        '
        Me.RemarkBox.Location = New System.Drawing.Point(84, 177)
        Me.RemarkBox.MaxLength = 200
        Me.RemarkBox.Multiline = True
        Me.RemarkBox.Name = eh.StringTable.pjp(21760)
        Me.RemarkBox.PromptText = ""
        Me.RemarkBox.ShowCustomMenu = True
        Me.RemarkBox.Size = New System.Drawing.Size(366, 86)
        Me.RemarkBox.TabIndex = 23
        '
        'AmountBox
        '
        Me.AmountBox.Location = New System.Drawing.Point(84, 139)
        Me.AmountBox.MaxLength = 20
        Me.AmountBox.Name = eh.StringTable.pjp(21770)
        Me.AmountBox.PromptText = ""
        Me.AmountBox.ShowCustomMenu = True
        Me.AmountBox.Size = New System.Drawing.Size(107, 21)
        Me.AmountBox.TabIndex = 27
        Me.AmountBox.TextDataType = CustomTextBox.ContextMenuTextBox.TextKind.小数
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 215)
        Me.Label3.Name = eh.StringTable.pjp(2566)
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = eh.StringTable.pjp(21780)
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(85, 292)
        Me.CheckBox1.Name = eh.StringTable.pjp(21798)
        Me.CheckBox1.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox1.TabIndex = 26
        Me.CheckBox1.Text = eh.StringTable.pjp(21820)
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(344, 280)
        Me.Button1.Name = eh.StringTable.pjp(21832)
        Me.Button1.Size = New System.Drawing.Size(106, 43)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = eh.StringTable.pjp(21850)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PaymentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(680, 374)
        Me.Controls.Add(Me.MyPanel4)
        Me.Controls.Add(Me.MtSplitter1)
        Me.Controls.Add(Me.MyPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = eh.StringTable.pjp(21866)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = eh.StringTable.pjp(21866)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MyPanel3.ResumeLayout(False)
        Me.MyPanel3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MyPanel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 付款ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MyPanel3 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MtSplitter1 As BS.NavigationBar.MTSplitter
    Friend WithEvents MyPanel4 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents 项目编号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 项目名称 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 金额 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 备注 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 序号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Tyje As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ItemCodeBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ItemNameBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RemarkBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents AmountBox As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
End Namespace
