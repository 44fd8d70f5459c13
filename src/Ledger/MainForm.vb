' Hosts the ledger's main window. On load it opens the weekly report as a tab page, starts a
' status-bar clock and launches a background worker. The worker connects to MySQL, reads a date
' into ConnectionConfig.ServerTime and loads a data set into _licenseRecord. Menu handlers either
' open journals as tab pages, reusing a page while its flag is set, or show other forms modally.
' On closing, an ini setting decides whether a dated dump is written and dumps 30 to 40 days old
' are deleted, and then Timer3 is enabled.
Imports System.ComponentModel
Imports System.IO
Imports MySql.Data.MySqlClient
Imports ad
Imports ap
Imports App.Licensing
Imports Data
Imports eh
Imports Reports

Namespace Ledger
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these four lines holds one tab-hosted view: the form, the page descriptor from
    ''' TabControl1.Pages.AddForm, and a flag that tells the open handlers whether to add a page or
    ''' activate the existing one.
    ''' </summary>
    Public WeeklyReport As Object, WeeklyReportPage As Object, IsWeeklyReportLoaded As Boolean
    Public CachedState As Object, CachedRecord As Object, IsCacheLoaded As Boolean
    Public CashJournal As Object, CashJournalPage As Object, IsCashJournalLoaded As Boolean
    Public ReceivablePayableJournal As Object, ReceivablePayableJournalPage As Object, IsReceivablePayableJournalLoaded As Boolean
    Dim _isInitialized As Boolean = False, _isClosing As Boolean = False
    ''' <summary>
    ''' Replaced by the data set the worker loads; stays a fresh LicenseRecord if the connection
    ''' fails or the load throws.
    ''' </summary>
    Dim _licenseRecord As Object = New LicenseRecord
    Dim _deviceInfo As Object = New DeviceInfo
    ''' <summary>
    ''' Set from TryConnectSql on the worker thread; stays False if the worker throws before that.
    ''' </summary>
    Dim _isWorkerSucceeded As Boolean = False
    Dim _isBusy As Boolean = False
    ''' <summary>
    ''' Its MySqlStore receives ConnectionConfig.ConnectionString in HandleFormLoad before the
    ''' worker starts, so TryConnectSql sees it.
    ''' </summary>
    Dim _connectionInfo As Object = New DatabaseConnector(ea.lj.ConnectionKind.MySql), components As Object


    Public Sub New()
        ' RunStartup runs before InitializeComponent, so no designer-created control exists yet
        ' while it runs.
        RunStartup()
        InitializeComponent()
    End Sub

    Private Sub HandleFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim settingValue As String
        Dim isBackupEnabled As Boolean
        Dim backupFile As String, dumpCommand As String
        Dim currentDate As System.DateTime
        Dim dayOffset As Integer
        Dim oldDate As System.DateTime

        settingValue = ""
        ' Val of an empty or non-numeric setting gives 0, so a missing key leaves backup off,
        ' while any nonzero number turns it on.
        settingValue = ConnectionConfig.ReadIniValue(Application.StartupPath & StringTable.GetString(3710), StringTable.GetString(3736), StringTable.GetString(3752), "")
        isBackupEnabled = Val(settingValue) <> 0

        If isBackupEnabled Then
            ' Hidden first so the window disappears while the backup and cleanup below run.
            Me.Hide()

            ' The year followed by MMdd gives the same eight-digit stem as the yyyyMMdd format in
            ' the cleanup loop, so today's name matches the names deleted on later closes.
            backupFile = Application.StartupPath & StringTable.GetString(3770) & System.DateTime.Now.Year.ToString & System.DateTime.Now.ToString("MMdd") & StringTable.GetString(3798)
            dumpCommand = Application.StartupPath & StringTable.GetString(3810)

            Try
                ' Any earlier dump from today is removed first; a failure here is ignored and the
                ' backup still runs.
                System.IO.File.Delete(backupFile)
            Catch ex As System.Exception
            End Try

            Try
                ' Backup errors are swallowed, so closing continues even when the dump fails.
                ConnectionConfig.BackupDatabase(dumpCommand, backupFile)
            Catch ex As System.Exception
            End Try

            ' Offsets 30 through 40 inclusive delete eleven dated files; newer dumps are kept and
            ' older ones are not touched here.
            dayOffset = 30
            While dayOffset <= 40
                currentDate = System.DateTime.Now
                oldDate = currentDate.AddDays(-dayOffset)

                backupFile = Application.StartupPath & StringTable.GetString(3770) & oldDate.ToString("yyyyMMdd") & StringTable.GetString(3798)
                Try
                    System.IO.File.Delete(backupFile)
                Catch ex As System.Exception
                End Try
                dayOffset += 1
            End While
        End If

        ' Runs whether or not a backup happened; what follows is left to the Timer3 handler.
        Timer3.Enabled = True
    End Sub

    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The weekly report page is created once; if Load runs again, it only reactivates that
        ' page.
        If Not IsWeeklyReportLoaded Then
            WeeklyReport = New WeeklyReportForm
            WeeklyReportPage = TabControl1.Pages.AddForm(WeeklyReport)
            IsWeeklyReportLoaded = True
        Else
            TabControl1.Pages.Activate(CType(WeeklyReportPage, k.PageDescriptor))
        End If

        Timer1.Enabled = True
        ' Shows ServerTime as it stands before the worker runs; HandleClockTick refreshes it each
        ' tick.
        StatusLabel1.Text = StringTable.GetString(3850) & ConnectionConfig.ServerTime.ToString()
        CType(_connectionInfo, DatabaseConnector).MySqlStore.ConnectionString = ConnectionConfig.ConnectionString
        Timer1.Enabled = True

        Worker1.WorkerReportsProgress = True
        Worker1.WorkerSupportsCancellation = True
        ' The guard avoids the exception RunWorkerAsync throws when the worker is already running.
        If Not Worker1.IsBusy Then
            Worker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub OpenCashJournal(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CashFlowMenu.Click, ToolStripButton2.Click
        ' Ui.RecordsForm clears IsCashJournalLoaded when it closes, so the next click opens a new page.
        If Not IsCashJournalLoaded Then
            CashJournal = New Ui.RecordsForm
            CashJournalPage = TabControl1.Pages.AddForm(CashJournal)
            IsCashJournalLoaded = True
        Else
            ' Activating instead of adding keeps a single cash journal page while the flag is set.
            TabControl1.Pages.Activate(CType(CashJournalPage, k.PageDescriptor))
        End If
    End Sub

    Private Sub OpenReceivablePayableJournal(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceivablePayableFlowMenu.Click, ToolStripButton3.Click
        ' LedgerViews.RecordsForm clears IsReceivablePayableJournalLoaded when it closes.
        If Not IsReceivablePayableJournalLoaded Then
            ReceivablePayableJournal = New LedgerViews.RecordsForm
            ReceivablePayableJournalPage = TabControl1.Pages.AddForm(ReceivablePayableJournal)
            IsReceivablePayableJournalLoaded = True
        Else
            TabControl1.Pages.Activate(CType(ReceivablePayableJournalPage, k.PageDescriptor))
        End If
    End Sub

    ' The income and expense item editors are one form (PageBrowserForm, twin of TreeBrowserForm).
    Private Sub OpenItemEditor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncomeItemMenu.Click, ExpenseItemMenu.Click
        Dim editor As New PageBrowser.PageBrowserForm
        editor.ShowDialog()
    End Sub

    ' Cash income and expense entry are one form (DataFilterForm, twin of RecordBrowserForm).
    Private Sub OpenCashEntry(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CashIncomeMenu.Click, CashExpenseMenu.Click, ImgButton2.Activated
        Dim entry As New DataFilter.DataFilterForm
        entry.ShowDialog()
    End Sub

    ' Receivable and payable entry are one form (Payments.PaymentForm, twin of Billing.PaymentForm).
    Private Sub OpenReceivablePayableEntry(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceivableMenu.Click, PayableMenu.Click
        Dim entry As New Payments.PaymentForm
        entry.ShowDialog()
    End Sub

    Private Sub OpenDatabaseMaintenance(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseMaintenanceMenu.Click
        ' This handler and the ones below build a new form on each click and show it modally, so
        ' no instance is kept between openings.
        Dim maintenance As New Ui2.MainForm
        maintenance.ShowDialog()
    End Sub

    Private Sub OpenChangePassword(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePasswordMenu.Click
        Dim login As New App.Login.LoginForm
        login.ShowDialog()
    End Sub

    Private Sub OpenLockScreen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim lockScreen As New Views.InfoForm
        lockScreen.ShowDialog()
    End Sub

    Private Sub OpenPurchase(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseRenewalMenu.Click
        Dim shop As New ShopBrowser.BrowserForm
        shop.ShowDialog()
    End Sub

    Private Sub OpenUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateMenu.Click
        Dim updater As New UpdaterApp.UpdateForm
        updater.ShowDialog()
    End Sub

    Private Sub OpenAbout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMenu.Click
        Dim about As New Dialogs.AboutForm
        about.ShowDialog()
    End Sub

    Private Sub DrawTabArrow(ByVal sender As Object, ByVal e As i.ExtendedTabControl.PageSettings) Handles TabControl1.DrawTab
        ' Moves two outline points around e.Position; with Position 50 they become (48, 2) and
        ' (52, 0).
        e.Points(1) = New System.Drawing.Point(e.Position - 2, 2)
        e.Points(2) = New System.Drawing.Point(e.Position + 2, 0)
    End Sub

    Private Sub HandleClockTick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' ServerTime is advanced locally by one second per tick instead of being re-read from the
        ' server.
        ConnectionConfig.ServerTime = ConnectionConfig.ServerTime.AddSeconds(1)
        StatusLabel1.Text = StringTable.GetString(3850) & ConnectionConfig.ServerTime.ToString()
    End Sub

    ''' <summary>
    ''' Returns True and sets value only when the query yields a row; with no row or any exception,
    ''' value keeps what the caller passed.
    ''' </summary>
    Private Function TryReadLastBackupDate(ByRef value As [DateTime], ByVal connection As MySqlConnection) As Boolean
        Dim result As Boolean
        Dim command As MySqlCommand
        Dim reader As MySqlDataReader
        Try
            Dim sql As [String] = StringTable.GetString(3864)
            command = New MySqlCommand(sql, connection)
            reader = command.ExecuteReader()
            If reader.Read() Then
                ' Only the first column of the first row is read.
                value = reader.GetDateTime(0)
                reader.Close()
                result = True
            Else
                result = False
            End If
        Catch ex As System.Exception
            result = False
        Finally
            ' Closed on every path, so the next command on the same connection can run.
            If reader IsNot Nothing Then reader.Close()
            If command IsNot Nothing Then command.Dispose()
        End Try
        Return result
    End Function

    Private Sub HandleBackgroundWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles Worker1.DoWork
        Try
            ' Runs on the worker thread; any exception ends the work silently and leaves the
            ' fields as they were.
            _isWorkerSucceeded = CType(_connectionInfo, DatabaseConnector).TryConnectSql()

            If _isWorkerSucceeded Then
                ' ServerTime is a property passed ByRef, so VB copies the value back after the
                ' call; it changes only when the read succeeds.
                TryReadLastBackupDate(ConnectionConfig.ServerTime, CType(_connectionInfo, DatabaseConnector).GetMySqlConnection())
                ' Both calls use GetMySqlConnection, which is why TryReadLastBackupDate closes its
                ' reader before it returns.
                _licenseRecord = ConnectionConfig.LoadDataSet(ConnectionConfig.DatabaseName, CType(_connectionInfo, DatabaseConnector).GetMySqlConnection())
            End If

        Catch ex As System.Exception
        End Try
    End Sub

End Class
End Namespace
