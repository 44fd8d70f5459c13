' Lists ledger records between two date-time bounds picked in ToolStrip1, with an optional
' record-type filter. Load sets both pickers to span one whole day, keeps typed references to
' them, and configures BsDataGridView1's connection and clauses before the first reload. The three
' menu items act as one choice, and ToolStripButton1 rebuilds the where clause from the pickers
' and that choice.
Namespace LedgerViews
Friend Class RecordsForm
    ''' <summary>
    ''' Declared As Object, so the property sets in New are late-bound; Dtp1Date and Dtp2Date give typed
    ''' access to the same two pickers.
    ''' </summary>
    Dim Dtp1 As Object = New DateTimePicker
    Dim Dtp2 As Object = New DateTimePicker
    Dim Dtp1Date As DateTimePicker
    Dim Dtp2Date As DateTimePicker
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Dtp1.Format = DateTimePickerFormat.Custom
        Dtp1.CustomFormat = "yyyy-MM-dd HH:mm:ss" '调整时间格式
        Dtp1.Width = 155
        ' Dtp1 must be inserted first: with original items A, B, C this gives A, Dtp1, B, then
        ' Dtp2 at index 3 gives A, Dtp1, B, Dtp2, C.
        ToolStrip1.Items.Insert(1, New ToolStripControlHost(Dtp1))
        Dtp2.Format = DateTimePickerFormat.Custom
        Dtp2.CustomFormat = "yyyy-MM-dd HH:mm:ss" '调整时间格式
        Dtp2.Width = 155
        ToolStrip1.Items.Insert(3, New ToolStripControlHost(Dtp2))
    End Sub
    Private Sub RecordsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Ledger.MainForm.IsReceivablePayableJournalLoaded = False
    End Sub
    Private Sub RecordsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim time As DateTime
        ' Formatting to a date-only string and converting back drops the time, so 14:35 on a day
        ' becomes midnight of that day.
        time = Format(Dtp1.Value, "yyyy-MM-dd")
        Dtp1.Value = time & " 00:00:00"
        ' Both bounds come from the same day, so the initial range covers exactly that day.
        Dtp2.Value = time & " 23:59:59"
        '日期选择器
        Dtp1Date = Dtp1
        ' ToolStripButton1_Click reads these typed fields, so it relies on Load having run first.
        Dtp2Date = Dtp2
        BsDataGridView1.SetConnection(ad.ConnectionConfig.Connector.GetOleDbConnection())
        BsDataGridView1.SelectClause = "SELECT_CLAUSE"
        BsDataGridView1.DisplayColumns = "DISPLAY_COLUMNS"
        BsDataGridView1.KeyField = "KEY_FIELD"
        ' Both bounds are spliced in as formatted text, with the "', '" fragment separating them.
        BsDataGridView1.WhereClause = "WHERE_START" & Format(Dtp1Date.Value, "yyyy-MM-dd HH:mm:ss") & "', '" & Format(Dtp2Date.Value, "yyyy-MM-dd HH:mm:ss") & "WHERE_END"
        BsDataGridView1.ReloadData()
    End Sub

    Private Sub 查询全部ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 查询全部ToolStripMenuItem.Click
        ' When this item ends up unchecked it is re-checked, so at least one item always stays
        ' selected.
        If (查询全部ToolStripMenuItem.Checked = True) Then
            收入记录ToolStripMenuItem.Checked = False
            支出记录ToolStripMenuItem.Checked = False
        Else
            查询全部ToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub 收入记录ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 收入记录ToolStripMenuItem.Click
        If (收入记录ToolStripMenuItem.Checked = True) Then
            查询全部ToolStripMenuItem.Checked = False
            支出记录ToolStripMenuItem.Checked = False
        Else
            查询全部ToolStripMenuItem.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking this item falls back to the all-records item, not to nothing.
    ''' </summary>
    Private Sub 支出记录ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 支出记录ToolStripMenuItem.Click
        If (支出记录ToolStripMenuItem.Checked = True) Then
            收入记录ToolStripMenuItem.Checked = False
            查询全部ToolStripMenuItem.Checked = False
        Else
            查询全部ToolStripMenuItem.Checked = True
        End If
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim filter As String
        filter = ""
        ' If more than one item is checked, all-records wins, then income, then expense; with none
        ' checked no filter is appended.
        If (查询全部ToolStripMenuItem.Checked = True) Then
            filter = "FILTER_ALL"
        Else
            If (收入记录ToolStripMenuItem.Checked = True) Then
                filter = "FILTER_INCOME"
            Else
                If (支出记录ToolStripMenuItem.Checked = True) Then
                    filter = "FILTER_EXPENSE"
                End If
            End If
        End If

        ' The clause is rebuilt from scratch on each click, so earlier filters never accumulate.
        BsDataGridView1.WhereClause = ("QUERY_WHERE_START" & Format(Dtp1Date.Value, "yyyy-MM-dd HH:mm:ss") & "', '" & Format(Dtp2Date.Value, "yyyy-MM-dd HH:mm:ss") & "WHERE_END") + IIf(filter = "", "", "FILTER_JOIN" & filter)
        BsDataGridView1.ReloadData()
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Dim exported As Boolean
        Dim dlg As Messages.WelcomeDialog
        exported = Spreadsheets.SpreadsheetExporter.ExportWithDialog(BsDataGridView1.DataGridView1, "EXPORT_NAME")
        ' The message shows only when the export reports success.
        If (exported = True) Then
            dlg = New Messages.WelcomeDialog("EXPORT_DONE_MESSAGE", "DIALOG_CAPTION")
            dlg.ShowDialog()
        End If
    End Sub
End Class
End Namespace
