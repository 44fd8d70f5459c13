' Shows rows from AccountTable joined to PayTable in a grid, limited to the date range picked in
' two date pickers hosted on the tool strip. Three menu items act as a single choice of record
' kind, which the query button adds to the date condition. The constructor must place the pickers
' before Load reads them. Load then fills the typed picker fields that both the initial query and
' later queries use. The export button copies the grid's rows to a spreadsheet file.
Imports Ledger
Imports Spreadsheets
Imports Messages
Imports d
Imports ad


Namespace Ui
Friend Class RecordsForm


    ''' <summary>
    ''' Declared As Object, so the property calls made on these pickers are resolved only at run
    ''' time.
    ''' </summary>
    Dim DateTimePicker1 As Object = New DateTimePicker
    Dim DateTimePicker2 As Object = New DateTimePicker

    Dim DateTimePicker1date, DateTimePicker2date As DateTimePicker


    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.DateTimePicker1.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker1.CustomFormat = "yyyy-MM-dd"
        Me.DateTimePicker1.Width = 155
        ' Index 1 places the first picker after the tool strip's first item; inserting the second
        ' at index 3 then puts one more existing item between the two pickers.
        ToolStrip1.Items.Insert(1, New System.Windows.Forms.ToolStripControlHost(DateTimePicker1))
        Me.DateTimePicker2.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker2.CustomFormat = "yyyy-MM-dd"
        Me.DateTimePicker2.Width = 155
        ToolStrip1.Items.Insert(3, New System.Windows.Forms.ToolStripControlHost(DateTimePicker2))
    End Sub
    Private Sub RecordsForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clears the main form's flag for this window when it closes.
        My.Forms.Ledger_MainForm.IsCashJournalLoaded = False
    End Sub
    Private Sub RecordsForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Keeps the picker's year and month and sets the day to 1, so a mid-month value becomes
        ' the 1st of that month.
        Dim startDate As Date = CDate(Format(Me.DateTimePicker1.Value, "yyyy-MM-01"))
        Me.DateTimePicker1.Value = startDate & " 00:00:00"
        ' Both pickers start on that same first day; the second only differs by its end-of-day
        ' time.
        Me.DateTimePicker2.Value = startDate & " 23:59:59"
        DateTimePicker1date = DateTimePicker1
        DateTimePicker2date = DateTimePicker2
        BsDataGridView1.SetConnection(ConnectionConfig.Connector.GetOleDbConnection())
        BsDataGridView1.SelectClause = "SELECT AccountTable.AID AS ID,AccountTable.RecordKind AS 记录类型,AccountTable.Settlement AS 账准,AccountTable.AccountAppropriationsMoney AS 拨款款项,AccountTable.AccountAppropriationsWithMoney AS 使用资金,AccountTable.AccountAppropriationsText AS 账目摘要,AccountTable.AccountAppropriationsNote AS 使用备注,AccountTable.PayType AS 支出类型,PayTable.Text AS 支出说明,AccountTable.RecordTime AS 账目日期,AccountTable.Remark AS 登记备注 FROM AccountTable INNER JOIN PayTable ON (AccountTable.AccountPayLabel=PayTable.Label AND AccountTable.AccountEnterprise=PayTable.EntID)"
        BsDataGridView1.DisplayColumns = "记录类型,账准,拨款款项,使用资金,账目摘要,使用备注,支出类型,支出说明,账目日期,登记备注"
        BsDataGridView1.KeyField = "ID"
        ' Only the date part of each picker is formatted into the Access date literals, so the
        ' time set above does not reach the query. The first load adds no record-kind filter.
        BsDataGridView1.WhereClause = "AccountTable.RecordTime BETWEEN #" & Format(DateTimePicker1date.Value, "yyyy/MM/dd") & "# AND #" & Format(DateTimePicker2date.Value, "yyyy/MM/dd") & "#"
        BsDataGridView1.ReloadData()
    End Sub

#Region "显示选择"

    Private Sub 查询全部ToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles 查询全部ToolStripMenuItem.Click
        ' If the click left this item checked, the other two are cleared; otherwise it is checked
        ' again, so one choice stays selected.
        If Me.查询全部ToolStripMenuItem.Checked Then
            Me.收入记录ToolStripMenuItem.Checked = False
            Me.支出记录ToolStripMenuItem.Checked = False
        Else
            Me.查询全部ToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub 收入记录ToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles 收入记录ToolStripMenuItem.Click
        If Me.收入记录ToolStripMenuItem.Checked Then
            Me.查询全部ToolStripMenuItem.Checked = False
            Me.支出记录ToolStripMenuItem.Checked = False
        Else
            Me.收入记录ToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub 支出记录ToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles 支出记录ToolStripMenuItem.Click
        If Me.支出记录ToolStripMenuItem.Checked Then
            Me.收入记录ToolStripMenuItem.Checked = False
            Me.查询全部ToolStripMenuItem.Checked = False
        Else
            Me.支出记录ToolStripMenuItem.Checked = True
        End If
    End Sub

#End Region

#Region "查询"

    Private Sub ToolStripButton1_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Dim filter = ""

        ' If no item is checked, the filter stays empty and only the date range is applied.
        If Me.查询全部ToolStripMenuItem.Checked Then
            filter = "AccountTable.RecordKind IN ('收入','支出')"
        ElseIf Me.收入记录ToolStripMenuItem.Checked Then
            filter = "AccountTable.RecordKind = '收入'"
        ElseIf Me.支出记录ToolStripMenuItem.Checked Then
            filter = "AccountTable.RecordKind = '支出'"
        End If

        ' The connection is set again before every reload.
        BsDataGridView1.SetConnection(ConnectionConfig.Connector.GetOleDbConnection())
        BsDataGridView1.WhereClause = ("AccountTable.RecordTime BETWEEN #" & Format(DateTimePicker1date.Value, "yyyy/MM/dd") & "# AND #" & Format(DateTimePicker2date.Value, "yyyy/MM/dd") & "#") + IIf(filter = "", "", " AND " & filter)
        BsDataGridView1.ReloadData()

    End Sub

#End Region


#Region "导出"

    Private Sub ToolStripButton3_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Dim exported = SpreadsheetExporter.ExportWithDialog(BsDataGridView1.DataGridView1, "收支记录")
        ' The message appears only when the export reports success.
        If exported Then
            Dim dialog = New WelcomeDialog("导出成功！", "提示")
            dialog.ShowDialog()
        End If
    End Sub

#End Region


End Class
End Namespace
