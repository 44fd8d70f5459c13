Namespace ProgressDashboard
    Partial Class DashboardControl
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Takes no arguments and returns nothing; usable only inside this assembly.
        ''' </summary>
        Friend Delegate Sub DeferredAction()

    End Class

    ''' <summary>The key order of a page: 0 ascending, as FetchPageTable tests.</summary>
    Friend Enum DisplayModel
        Ascending = 0
        Descending = 1
    End Enum
End Namespace
