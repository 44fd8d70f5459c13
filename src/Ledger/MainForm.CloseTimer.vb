' Declares one Windows Forms timer field on the partial main form.
Namespace Ledger
Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods subscribe to its Tick event through Handles clauses.
    ''' </summary>
    Friend WithEvents Timer3 As System.Windows.Forms.Timer

End Class
End Namespace
