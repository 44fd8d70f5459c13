Namespace Ledger
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    '此过程供 Windows Form 设计器使用。请不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SystemSettingsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangePasswordMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.DatabaseMaintenanceMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.AccountingMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.IncomeItemMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ExpenseItemMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator10 = New System.Windows.Forms.ToolStripSeparator
        Me.CashIncomeMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.CashExpenseMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.CashFlowMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ReceivableMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.PayableMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ReceivablePayableFlowMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.PurchaseRenewalMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.NaviBar1 = New BS.NavigationBar.NaviBar(Me.components)
        Me.NaviBand1 = New BS.NavigationBar.NaviBand(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Worker1 = New System.ComponentModel.BackgroundWorker
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Worker2 = New System.ComponentModel.BackgroundWorker
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New i.ExtendedTabControl
        Me.Splitter1 = New di.SplitterControl
        Me.ImgButton1 = New Controls2.ImageButton
        Me.ImgButton2 = New Controls2.ImageButton
        Me.ImgButton3 = New Controls2.ImageButton
        Me.ImgButton4 = New Controls2.ImageButton
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.NaviBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NaviBar1.SuspendLayout()
        Me.NaviBand1.ClientArea.SuspendLayout()
        Me.NaviBand1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SystemSettingsMenu, Me.AccountingMenu, Me.HelpMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = eh.StringTable.pjp(4086)
        Me.MenuStrip1.Size = New System.Drawing.Size(1084, 25)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = eh.StringTable.pjp(4086)
        '
        'SystemSettingsMenu
        '
        Me.SystemSettingsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangePasswordMenu, Me.DatabaseMaintenanceMenu})
        Me.SystemSettingsMenu.Name = eh.StringTable.pjp(4110)
        Me.SystemSettingsMenu.Size = New System.Drawing.Size(83, 21)
        Me.SystemSettingsMenu.Text = eh.StringTable.pjp(4156)
        '
        'ChangePasswordMenu
        '
        Me.ChangePasswordMenu.Image = Global.My.Resources.Resources.SharedResource01
        Me.ChangePasswordMenu.Name = eh.StringTable.pjp(4176)
        Me.ChangePasswordMenu.Size = New System.Drawing.Size(136, 22)
        Me.ChangePasswordMenu.Text = eh.StringTable.pjp(4222)
        '
        'DatabaseMaintenanceMenu
        '
        Me.DatabaseMaintenanceMenu.Image = Global.My.Resources.Resources.SharedResource02
        Me.DatabaseMaintenanceMenu.Name = eh.StringTable.pjp(4234)
        Me.DatabaseMaintenanceMenu.Size = New System.Drawing.Size(136, 22)
        Me.DatabaseMaintenanceMenu.Text = eh.StringTable.pjp(4282)
        '
        'AccountingMenu
        '
        Me.AccountingMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncomeItemMenu, Me.ExpenseItemMenu, Me.Separator10, Me.CashIncomeMenu, Me.CashExpenseMenu, Me.CashFlowMenu, Me.Separator11, Me.ReceivableMenu, Me.PayableMenu, Me.ReceivablePayableFlowMenu})
        Me.AccountingMenu.Name = eh.StringTable.pjp(4296)
        Me.AccountingMenu.Size = New System.Drawing.Size(80, 21)
        Me.AccountingMenu.Text = eh.StringTable.pjp(4342)
        '
        'IncomeItemMenu
        '
        Me.IncomeItemMenu.Name = eh.StringTable.pjp(4362)
        Me.IncomeItemMenu.Size = New System.Drawing.Size(148, 22)
        Me.IncomeItemMenu.Text = eh.StringTable.pjp(4412)
        '
        'ExpenseItemMenu
        '
        Me.ExpenseItemMenu.Name = eh.StringTable.pjp(4428)
        Me.ExpenseItemMenu.Size = New System.Drawing.Size(148, 22)
        Me.ExpenseItemMenu.Text = eh.StringTable.pjp(4478)
        '
        'Separator10
        '
        Me.Separator10.Name = eh.StringTable.pjp(4494)
        Me.Separator10.Size = New System.Drawing.Size(145, 6)
        '
        'CashIncomeMenu
        '
        Me.CashIncomeMenu.Name = eh.StringTable.pjp(4538)
        Me.CashIncomeMenu.Size = New System.Drawing.Size(148, 22)
        Me.CashIncomeMenu.Text = eh.StringTable.pjp(4588)
        '
        'CashExpenseMenu
        '
        Me.CashExpenseMenu.Name = eh.StringTable.pjp(4604)
        Me.CashExpenseMenu.Size = New System.Drawing.Size(148, 22)
        Me.CashExpenseMenu.Text = eh.StringTable.pjp(4654)
        '
        'CashFlowMenu
        '
        Me.CashFlowMenu.Name = eh.StringTable.pjp(4670)
        Me.CashFlowMenu.Size = New System.Drawing.Size(148, 22)
        Me.CashFlowMenu.Text = eh.StringTable.pjp(4720)
        '
        'Separator11
        '
        Me.Separator11.Name = eh.StringTable.pjp(4736)
        Me.Separator11.Size = New System.Drawing.Size(145, 6)
        '
        'ReceivableMenu
        '
        Me.ReceivableMenu.Name = eh.StringTable.pjp(4780)
        Me.ReceivableMenu.Size = New System.Drawing.Size(148, 22)
        Me.ReceivableMenu.Text = eh.StringTable.pjp(4828)
        '
        'PayableMenu
        '
        Me.PayableMenu.Name = eh.StringTable.pjp(4842)
        Me.PayableMenu.Size = New System.Drawing.Size(148, 22)
        Me.PayableMenu.Text = eh.StringTable.pjp(4890)
        '
        'ReceivablePayableFlowMenu
        '
        Me.ReceivablePayableFlowMenu.Name = eh.StringTable.pjp(4904)
        Me.ReceivablePayableFlowMenu.Size = New System.Drawing.Size(148, 22)
        Me.ReceivablePayableFlowMenu.Text = eh.StringTable.pjp(4954)
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMenu, Me.PurchaseRenewalMenu, Me.UpdateMenu})
        Me.HelpMenu.Name = eh.StringTable.pjp(4970)
        Me.HelpMenu.Size = New System.Drawing.Size(61, 21)
        Me.HelpMenu.Text = eh.StringTable.pjp(5012)
        '
        'AboutMenu
        '
        Me.AboutMenu.Name = eh.StringTable.pjp(5028)
        Me.AboutMenu.Size = New System.Drawing.Size(152, 22)
        Me.AboutMenu.Text = eh.StringTable.pjp(5070)
        '
        'PurchaseRenewalMenu
        '
        Me.PurchaseRenewalMenu.Name = eh.StringTable.pjp(5086)
        Me.PurchaseRenewalMenu.Size = New System.Drawing.Size(152, 22)
        Me.PurchaseRenewalMenu.Text = eh.StringTable.pjp(5132)
        '
        'UpdateMenu
        '
        Me.UpdateMenu.Image = Global.My.Resources.Resources.SharedResource03
        Me.UpdateMenu.Name = eh.StringTable.pjp(5152)
        Me.UpdateMenu.Size = New System.Drawing.Size(152, 22)
        Me.UpdateMenu.Text = eh.StringTable.pjp(5198)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.Separator1, Me.ToolStripButton2, Me.Separator2, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip1.Name = eh.StringTable.pjp(5210)
        Me.ToolStrip1.Size = New System.Drawing.Size(1084, 40)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = eh.StringTable.pjp(5210)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = Global.My.Resources.Resources.SharedResource04
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = eh.StringTable.pjp(5234)
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 37)
        Me.ToolStripButton1.Text = eh.StringTable.pjp(5270)
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Separator1
        '
        Me.Separator1.Name = eh.StringTable.pjp(5278)
        Me.Separator1.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = Global.My.Resources.Resources.SharedResource05
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = eh.StringTable.pjp(5320)
        Me.ToolStripButton2.Size = New System.Drawing.Size(84, 37)
        Me.ToolStripButton2.Text = eh.StringTable.pjp(4720)
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Separator2
        '
        Me.Separator2.Name = eh.StringTable.pjp(5356)
        Me.Separator2.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = Global.My.Resources.Resources.SharedResource05
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = eh.StringTable.pjp(5398)
        Me.ToolStripButton3.Size = New System.Drawing.Size(84, 37)
        Me.ToolStripButton3.Text = eh.StringTable.pjp(4954)
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1, Me.StatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 656)
        Me.StatusStrip1.Name = eh.StringTable.pjp(5434)
        Me.StatusStrip1.Size = New System.Drawing.Size(1084, 26)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = eh.StringTable.pjp(5434)
        '
        'StatusLabel1
        '
        Me.StatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.StatusLabel1.Name = eh.StringTable.pjp(5462)
        Me.StatusLabel1.Size = New System.Drawing.Size(138, 21)
        Me.StatusLabel1.Text = eh.StringTable.pjp(5508)
        Me.StatusLabel1.ToolTipText = eh.StringTable.pjp(5538)
        '
        'StatusLabel2
        '
        Me.StatusLabel2.Name = eh.StringTable.pjp(5598)
        Me.StatusLabel2.Size = New System.Drawing.Size(137, 21)
        Me.StatusLabel2.Text = eh.StringTable.pjp(5644)
        '
        'NaviBar1
        '
        Me.NaviBar1.ActiveBand = Me.NaviBand1
        Me.NaviBar1.Controls.Add(Me.NaviBand1)
        Me.NaviBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NaviBar1.LayoutStyle = BS.NavigationBar.NaviLayoutStyle.StyleOffice2003
        Me.NaviBar1.Location = New System.Drawing.Point(0, 65)
        Me.NaviBar1.Name = eh.StringTable.pjp(5674)
        Me.NaviBar1.Size = New System.Drawing.Size(113, 591)
        Me.NaviBar1.TabIndex = 3
        Me.NaviBar1.Text = eh.StringTable.pjp(5674)
        Me.NaviBar1.VisibleLargeButtons = 1
        '
        'NaviBand1
        '
        '
        'NaviBand1.ClientArea
        '
        Me.NaviBand1.ClientArea.Controls.Add(Me.FlowLayoutPanel1)
        Me.NaviBand1.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.NaviBand1.ClientArea.Name = eh.StringTable.pjp(5694)
        Me.NaviBand1.ClientArea.Size = New System.Drawing.Size(111, 492)
        Me.NaviBand1.ClientArea.TabIndex = 0
        Me.NaviBand1.LayoutStyle = BS.NavigationBar.NaviLayoutStyle.StyleOffice2003
        Me.NaviBand1.Location = New System.Drawing.Point(1, 27)
        Me.NaviBand1.Name = eh.StringTable.pjp(5718)
        Me.NaviBand1.Size = New System.Drawing.Size(111, 492)
        Me.NaviBand1.SmallImage = Global.My.Resources.Resources.SharedResource06
        Me.NaviBand1.TabIndex = 0
        Me.NaviBand1.Text = eh.StringTable.pjp(5740)
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.FlowLayoutPanel1.Controls.Add(Me.ImgButton1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ImgButton2)
        Me.FlowLayoutPanel1.Controls.Add(Me.ImgButton3)
        Me.FlowLayoutPanel1.Controls.Add(Me.ImgButton4)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = eh.StringTable.pjp(5752)
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(15, 10, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(111, 492)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 10000
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = eh.StringTable.pjp(5788)
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'TabControl1
        '
        Me.TabControl1.BackColor = System.Drawing.Color.Transparent
        Me.TabControl1.FirstBackColor = System.Drawing.Color.Transparent
        Me.TabControl1.SecondBackColor = System.Drawing.Color.White
        Me.TabControl1.ThirdColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.TabControl1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.TabControl1.AutoSizeEnabled = True
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.RoundedCorners = False
        Me.TabControl1.ShowShadow = False
        Me.TabControl1.Location = New System.Drawing.Point(117, 65)
        Me.TabControl1.Renderer = Nothing
        Me.TabControl1.Name = eh.StringTable.pjp(5892)
        Me.TabControl1.Size = New System.Drawing.Size(967, 591)
        Me.TabControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.TabControl1.TextColor = System.Drawing.Color.White
        Me.TabControl1.HighlightColor = System.Drawing.Color.White
        Me.TabControl1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabControl1.HoverColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControl1.VisibleBorder = True
        Me.TabControl1.NormalBackImage = Nothing
        Me.TabControl1.HoverBackImage = Nothing
        Me.TabControl1.PressedBackImage = Nothing
        Me.TabControl1.PreferredItemSize = New System.Drawing.Size(14, 14)
        Me.TabControl1.AllowDrag = False
        Me.TabControl1.AllowDrop = True
        Me.TabControl1.CornerRadius = 25
        Me.TabControl1.MaximumSize = New System.Drawing.Size(0, 0)
        Me.TabControl1.TabIndex = 8
        Me.TabControl1.GripWidth = 1
        Me.TabControl1.Spacing = 80
        Me.TabControl1.PaddingTop = -8
        Me.TabControl1.PaddingBottom = 20
        Me.TabControl1.IconSize = 1
        Me.TabControl1.TopMost = False
        '
        'Splitter1
        '
        Me.Splitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Splitter1.Location = New System.Drawing.Point(113, 65)
        Me.Splitter1.Name = eh.StringTable.pjp(5918)
        Me.Splitter1.Size = New System.Drawing.Size(4, 591)
        Me.Splitter1.GradientStartColor = System.Drawing.Color.Transparent
        Me.Splitter1.GradientEndColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.Splitter1.PressedColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Splitter1.GradientAngle = 90.0!
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'ImgButton1
        '
        Me.ImgButton1.BackColor = System.Drawing.Color.Transparent
        Me.ImgButton1.BackgroundImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton1.Checked = False
        Me.ImgButton1.DisabledImage = Nothing
        Me.ImgButton1.ActiveImage = Global.My.Resources.Resources.SharedResource08
        Me.ImgButton1.Caption = eh.StringTable.pjp(2868)
        Me.ImgButton1.HoverImage = Global.My.Resources.Resources.SharedResource09
        Me.ImgButton1.ImageIndex = 255
        Me.ImgButton1.ForeColor = System.Drawing.Color.Black
        Me.ImgButton1.PressedImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton1.SourceImage = Global.My.Resources.Resources.SharedResource10
        Me.ImgButton1.Location = New System.Drawing.Point(18, 13)
        Me.ImgButton1.Name = eh.StringTable.pjp(5944)
        Me.ImgButton1.Size = New System.Drawing.Size(80, 80)
        Me.ImgButton1.TabIndex = 0
        '
        'ImgButton2
        '
        Me.ImgButton2.BackColor = System.Drawing.Color.Transparent
        Me.ImgButton2.BackgroundImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton2.Checked = False
        Me.ImgButton2.DisabledImage = Nothing
        Me.ImgButton2.ActiveImage = Global.My.Resources.Resources.SharedResource08
        Me.ImgButton2.Caption = eh.StringTable.pjp(2880)
        Me.ImgButton2.HoverImage = Global.My.Resources.Resources.SharedResource09
        Me.ImgButton2.ImageIndex = 255
        Me.ImgButton2.ForeColor = System.Drawing.Color.Black
        Me.ImgButton2.PressedImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton2.SourceImage = Global.My.Resources.Resources.SharedResource03
        Me.ImgButton2.Location = New System.Drawing.Point(18, 99)
        Me.ImgButton2.Name = eh.StringTable.pjp(5972)
        Me.ImgButton2.Size = New System.Drawing.Size(80, 80)
        Me.ImgButton2.TabIndex = 1
        '
        'ImgButton3
        '
        Me.ImgButton3.BackColor = System.Drawing.Color.Transparent
        Me.ImgButton3.BackgroundImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton3.Checked = False
        Me.ImgButton3.DisabledImage = Nothing
        Me.ImgButton3.ActiveImage = Global.My.Resources.Resources.SharedResource08
        Me.ImgButton3.Caption = eh.StringTable.pjp(6000)
        Me.ImgButton3.HoverImage = Global.My.Resources.Resources.SharedResource09
        Me.ImgButton3.ImageIndex = 255
        Me.ImgButton3.ForeColor = System.Drawing.Color.Black
        Me.ImgButton3.PressedImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton3.SourceImage = Global.My.Resources.Resources.SharedResource11
        Me.ImgButton3.Location = New System.Drawing.Point(18, 185)
        Me.ImgButton3.Name = eh.StringTable.pjp(6012)
        Me.ImgButton3.Size = New System.Drawing.Size(80, 80)
        Me.ImgButton3.TabIndex = 2
        '
        'ImgButton4
        '
        Me.ImgButton4.BackColor = System.Drawing.Color.Transparent
        Me.ImgButton4.BackgroundImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton4.Checked = False
        Me.ImgButton4.DisabledImage = Nothing
        Me.ImgButton4.ActiveImage = Global.My.Resources.Resources.SharedResource08
        Me.ImgButton4.Caption = eh.StringTable.pjp(6040)
        Me.ImgButton4.HoverImage = Global.My.Resources.Resources.SharedResource09
        Me.ImgButton4.ImageIndex = 255
        Me.ImgButton4.ForeColor = System.Drawing.Color.Black
        Me.ImgButton4.PressedImage = Global.My.Resources.Resources.SharedResource07
        Me.ImgButton4.SourceImage = Global.My.Resources.Resources.SharedResource12
        Me.ImgButton4.Location = New System.Drawing.Point(18, 271)
        Me.ImgButton4.Name = eh.StringTable.pjp(6052)
        Me.ImgButton4.Size = New System.Drawing.Size(80, 80)
        Me.ImgButton4.TabIndex = 3
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 682)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.NaviBar1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject(eh.StringTable.pjp(6080)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(800, 500)
        Me.Name = eh.StringTable.pjp(6104)
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = eh.StringTable.pjp(2362)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.NaviBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NaviBar1.ResumeLayout(False)
        Me.NaviBand1.ClientArea.ResumeLayout(False)
        Me.NaviBand1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
