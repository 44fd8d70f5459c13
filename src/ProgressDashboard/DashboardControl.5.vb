Namespace ProgressDashboard
    Partial Class DashboardControl
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Takes no arguments and returns nothing; usable only inside this assembly.
        ''' </summary>
        Friend Delegate Sub DeferredAction()

    End Class
End Namespace
