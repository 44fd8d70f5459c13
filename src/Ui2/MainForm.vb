Namespace Ui2
Partial Friend Class MainForm

    Public PageModel As Object
    Public PageModelBinding As Object
    Public HasPageModel As Boolean
    Public PageModelSource As Object
    Public PageModelView As Object
    Public HasDetails As Boolean
    Public DetailsModel As Object
    Public DetailsBinding As Object
    Public HasSummary As Boolean
    Public SummaryModel As Object
    Public SummaryBinding As Object
    Public HasFlag As Boolean

    Private Sub TabControl1_DrawTab(sender As Object, e As i.ExtendedTabControl.PageSettings) Handles TabControl1.DrawTab
        ' Eight points trace a tab with sloped sides from y 19 up to rounded top corners, leaving
        ' a flat top 13 pixels in from each edge; width 100 gives a top from 13 to 87.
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

        ' Each flag is set after its page is added, so a repeated Load adds no second copy.
        If Not HasFlag Then
            SummaryModel = New Dashboard.MainForm
            SummaryBinding = TabControl1.Pages.AddForm(SummaryModel)
            HasFlag = True
        End If
        Refresh()

        If Not HasSummary Then
            DetailsModel = New App.Repair.RepairForm
            DetailsBinding = TabControl1.Pages.AddForm(DetailsModel)
            HasSummary = True
        End If

        If Not HasDetails Then
            PageModelSource = New ExportApp.ExportForm
            PageModelView = TabControl1.Pages.AddForm(PageModelSource)
            HasDetails = True
        End If

        If Not HasPageModel Then
            PageModel = New ExportDialogs.ExportForm
            PageModelBinding = TabControl1.Pages.AddForm(PageModel)
            HasPageModel = True
        End If

        ' The window starts at opacity 0, so setting it last keeps it hidden until every page is
        ' added.
        Opacity = 1.0R
    End Sub
End Class
End Namespace
