''' <summary>
''' Opens the main window on a fresh data file and checks the weekly report is hosted as a tab and
''' the clock timer runs; a 10 ms interval plus two seconds of message pumping must advance the
''' server time shown in the status label.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowLoadsWithHomeTabAndClock()
        OpenNewDataFile()
        Dim form As New Ledger.MainForm()
        form.Show()
        Assert.True(form.IsWeeklyReportLoaded)
        Dim page = DirectCast(form.WeeklyReportPage, k.PageDescriptor)
        Assert.Contains(page, form.TabControl1.TabPages.Cast(Of TabPage)())
        Assert.Same(form.WeeklyReport, page.Form)
        Assert.True(form.Timer1.Enabled)
        Dim shown As Date = ad.ConnectionConfig.ServerTime
        form.Timer1.Interval = 10
        Dim until As Date = Date.Now.AddSeconds(2)
        While ad.ConnectionConfig.ServerTime = shown AndAlso Date.Now < until
            Application.DoEvents()
        End While
        Assert.Contains(ad.ConnectionConfig.ServerTime.ToString(), form.StatusLabel1.Text)
        Assert.True(ad.ConnectionConfig.ServerTime > shown)
        form.Close()
    End Sub
End Class
