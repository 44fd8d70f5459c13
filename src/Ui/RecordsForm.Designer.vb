Namespace Ui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordsForm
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
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.查询全部ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.收入记录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.支出记录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.BsDataGridView1 = New Global.ProgressDashboard.DashboardControl()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(18, 18)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripLabel2, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(879, 42)
        Me.ToolStrip1.TabIndex = 204
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(56, 39)
        Me.ToolStripLabel1.Text = "查询时间："
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(20, 39)
        Me.ToolStripLabel2.Text = "至"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.查询全部ToolStripMenuItem, Me.收入记录ToolStripMenuItem, Me.支出记录ToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = Global.AppResources.ImageResources.LoadBitmap1106()
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(69, 39)
        Me.ToolStripDropDownButton1.Text = "显示选择"
        Me.ToolStripDropDownButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '查询全部ToolStripMenuItem
        '
        Me.查询全部ToolStripMenuItem.Checked = True
        Me.查询全部ToolStripMenuItem.CheckOnClick = True
        Me.查询全部ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.查询全部ToolStripMenuItem.Name = "查询全部ToolStripMenuItem"
        Me.查询全部ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.查询全部ToolStripMenuItem.Text = "查询全部"
        '
        '收入记录ToolStripMenuItem
        '
        Me.收入记录ToolStripMenuItem.CheckOnClick = True
        Me.收入记录ToolStripMenuItem.Name = "收入记录ToolStripMenuItem"
        Me.收入记录ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.收入记录ToolStripMenuItem.Text = "收入记录"
        '
        '支出记录ToolStripMenuItem
        '
        Me.支出记录ToolStripMenuItem.CheckOnClick = True
        Me.支出记录ToolStripMenuItem.Name = "支出记录ToolStripMenuItem"
        Me.支出记录ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.支出记录ToolStripMenuItem.Text = "支出记录"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = Global.AppResources.ImageResources.LoadBitmap148()
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(74, 39)
        Me.ToolStripButton1.Text = "查询"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = Global.AppResources.ImageResources.LoadBitmap284()
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(60, 39)
        Me.ToolStripButton3.Text = "重新查询"
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BsDataGridView1
        '
        Me.BsDataGridView1.AutoNumber = True
        Me.BsDataGridView1.PagingEnabled = False
        Me.BsDataGridView1.KeyField = ""
        Me.BsDataGridView1.SelectClause = ""
        Me.BsDataGridView1.DisplayColumns = ""
        Me.BsDataGridView1.WhereClause = ""
        Me.BsDataGridView1.TableName = "AccountTable"
        Me.BsDataGridView1.HeaderText = ""
        Me.BsDataGridView1.DisplayColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsDataGridView1.DisplayFont = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.BsDataGridView1.BottomGradientHeight = 40
        Me.BsDataGridView1.BottomGradientLeftColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.BsDataGridView1.BottomLineColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.BsDataGridView1.BottomGradientRightColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.BsDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BsDataGridView1.PageCount = CType(60000, Long)
        Me.BsDataGridView1.Location = New System.Drawing.Point(0, 42)
        Me.BsDataGridView1.Name = "BsDataGridView1"
        Me.BsDataGridView1.ShowBottomGradient = True
        Me.BsDataGridView1.ShowTopGradient = False
        Me.BsDataGridView1.Size = New System.Drawing.Size(879, 469)
        Me.BsDataGridView1.TabIndex = 205
        Me.BsDataGridView1.TopGradientHeight = 30
        Me.BsDataGridView1.TopGradientLeftColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.BsDataGridView1.TopLineColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.BsDataGridView1.TopGradientRightColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        '
        'RecordsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(879, 511)
        Me.Controls.Add(Me.BsDataGridView1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "财政账目录入"
        Me.Text = "财政账目录入"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 查询全部ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 收入记录ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 支出记录ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BsDataGridView1 As Global.ProgressDashboard.DashboardControl
End Class
End Namespace
