''' <summary>
''' Opens the cash and receivable/payable journals from the main window, filters and exports one,
''' and checks that closing a journal clears the main window's loaded flag so a toolbar button
''' builds a new instance. Records go straight into AccountTable with a matching PayTable row, and
''' WaitFor pumps messages until the grid or its worker settles.
''' </summary>
Public Class JournalTests
    Private Shared Sub AddAccountRecord(ByVal kind As String, ByVal day As Date)
        ' RecordTime is stored as text in yyyy-MM-dd HH:mm:ss form, with pay label L1 and
        ' enterprise E1 matching the PayTable row.
        Execute("insert into AccountTable (RecordKind, RecordTime, AccountPayLabel, AccountEnterprise) values (?, ?, 'L1', 'E1')", kind, day.ToString("yyyy-MM-dd HH:mm:ss"))
    End Sub

    <Fact>
    Public Sub CashJournalShowsFiltersAndReopens()
        OpenNewDataFile()
        Dim main As Ledger.MainForm = NewMainWindow()
        Dim firstDay As New Date(Date.Today.Year, Date.Today.Month, 1)
        Execute("insert into PayTable values ('L1', 'E1', 'x')")
        AddAccountRecord("收入", firstDay)
        AddAccountRecord("支出", firstDay)
        ' Of the three records, only the two dated on the first of this month are expected when
        ' the journal opens.
        AddAccountRecord("收入", firstDay.AddMonths(-1))
        main.CashFlowMenu.PerformClick()
        Dim journal = DirectCast(main.CashJournal, Ui.RecordsForm)
        Dim grid = journal.BsDataGridView1.DataGridView1
        WaitFor(Function() grid.RowCount = 2)
        journal.收入记录ToolStripMenuItem.PerformClick()
        journal.ToolStripButton1.PerformClick()
        ' The income menu item plus the query button narrows the two current records to the one 收入
        ' row.
        WaitFor(Function() grid.RowCount = 1)
        Dim file As String = IO.Path.ChangeExtension(DataFile, ".xls")
        Using answers As New DialogAnswers(DialogResult.OK) With {.FileName = file}
            journal.ToolStripButton3.PerformClick()
            Assert.Equal({"导出成功！"}, answers.Shown)
        End Using
        ' The sheet keeps the grid header in row 0 and the single income row in row 1, with no row
        ' after it.
        Using stream As New IO.FileStream(file, IO.FileMode.Open)
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheetAt(0)
            Assert.Equal("记录类型", sheet.GetRow(0).GetCell(1).StringCellValue)
            Assert.Equal("收入", sheet.GetRow(1).GetCell(1).StringCellValue)
            Assert.Null(sheet.GetRow(2))
        End Using
        journal.Close()
        Assert.False(main.IsCashJournalLoaded)
        main.ToolStripButton2.PerformClick()
        Assert.NotSame(journal, main.CashJournal)
        Assert.True(main.IsCashJournalLoaded)
    End Sub

    <Fact>
    Public Sub GridToTableLeavesOutTheNewRowPlaceholder()
        Dim grid As New DataGridView
        grid.Columns.Add("记录类型", "记录类型")
        grid.Rows.Add("收入")
        Assert.Equal(1, New Spreadsheets.SpreadsheetExporter().ConvertGridToTable(grid).Rows.Count)
    End Sub

    <Fact>
    Public Sub ReceivablePayableJournalOpensQueriesAndReopens()
        OpenNewDataFile()
        Dim main As Ledger.MainForm = NewMainWindow()
        main.ReceivablePayableFlowMenu.PerformClick()
        Dim journal = DirectCast(main.ReceivablePayableJournal, LedgerViews.RecordsForm)
        journal.支出记录ToolStripMenuItem.PerformClick()
        journal.ToolStripButton1.PerformClick()
        WaitFor(Function() Not journal.BsDataGridView1.BackgroundWorker2.IsBusy)
        journal.Close()
        Assert.False(main.IsReceivablePayableJournalLoaded)
        main.ToolStripButton3.PerformClick()
        Assert.NotSame(journal, main.ReceivablePayableJournal)
    End Sub
End Class
