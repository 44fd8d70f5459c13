Namespace Ledger
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents UpdateMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImgButton3 As Controls2.ImageButton
    Friend WithEvents ImgButton4 As Controls2.ImageButton

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents AccountingMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncomeItemMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpenseItemMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CashIncomeMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashExpenseMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashFlowMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReceivableMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayableMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReceivablePayableFlowMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DatabaseMaintenanceMenu As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
