' Builds a tabbed main window that hosts four forms as pages and draws each tab with a custom
' outline. Each page is created once on load, guarded by its Has flag, and full opacity is set
' only after all four pages are added.
Namespace Ui2
Partial Friend Class MainForm

    ''' <summary>
    ''' Each view, page and flag trio is set together in Form_Load.
    ''' </summary>
    Public BackupView As Object
    Public BackupPage As Object
    Public HasBackupPage As Boolean
    Public RestoreView As Object
    Public RestorePage As Object
    Public HasRestorePage As Boolean
    Public RepairView As Object
    Public RepairPage As Object
    Public HasRepairPage As Boolean
    Public SettingsView As Object
    Public SettingsPage As Object
    Public HasSettingsPage As Boolean

    Private Sub TabControl1_DrawTab(sender As Object, e As i.ExtendedTabControl.PageSettings) Handles TabControl1.DrawTab
        ' Eight points outline the tab; for width 100 the top edge runs from (13,0) to (87,0) and
        ' the base from (0,19) to (100,19).
        Array.Resize(e.Points, 8)
        e.Points(0) = New Point(0, 19)
        e.Points(1) = New Point(7, 5)
        e.Points(2) = New Point(10, 2)
        e.Points(3) = New Point(13, 0)
        e.Points(4) = New Point(e.Width - 13, 0)
        e.Points(5) = New Point(e.Width - 10, 2)
        e.Points(6) = New Point(e.Width - 7, 5)
        e.Points(7) = New Point(e.Width, 19)
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BorderStyle = FormBorderStyle.FixedSingle

        ' The flag stops a page being added twice if Load runs again.
        If Not HasSettingsPage Then
            SettingsView = New Dashboard.MainForm
            SettingsPage = TabControl1.Pages.AddForm(SettingsView)
            HasSettingsPage = True
        End If
        Refresh()

        If Not HasRepairPage Then
            RepairView = New App.Repair.RepairForm
            RepairPage = TabControl1.Pages.AddForm(RepairView)
            HasRepairPage = True
        End If

        If Not HasRestorePage Then
            RestoreView = New ExportApp.ExportForm
            RestorePage = TabControl1.Pages.AddForm(RestoreView)
            HasRestorePage = True
        End If

        If Not HasBackupPage Then
            BackupView = New ExportDialogs.ExportForm
            BackupPage = TabControl1.Pages.AddForm(BackupView)
            HasBackupPage = True
        End If

        Opacity = 1.0R
    End Sub
End Class
End Namespace
