Namespace Ledger
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents 更新升级ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BsImgButton3 As Controls2.ImageButton
    Friend WithEvents BsImgButton4 As Controls2.ImageButton

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents 收支管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 收入项目设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 支出项目设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 现金收入记账ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 现金支出记账ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 现金流水记录ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 应收款记账ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 应付款记账ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 应收应付流水ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 数据库维护ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
