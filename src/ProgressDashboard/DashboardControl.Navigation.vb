' Loads rows into DataGridView1 in the background, handles page navigation, and joins text values
' from a query. Each reload or page button sets the paging fields _pageIndex, _itemCount and
' _totalPages as needed, then starts BackgroundWorker1 when PagingEnabled is true or
' BackgroundWorker2 otherwise, showing ProgressIndicator1 and Panel5 while it runs. A worker that
' is already busy is not restarted. Grid mouse and column events are passed out through the
' control's own events. SetConnection must run before QueryTextValue, which uses the stored
' connection.
Imports System.Data.OleDb

Namespace ProgressDashboard
Partial Friend Class DashboardControl
    Inherits UserControl

    ''' <summary>
    ''' Reads the first column of each row returned by the query in str and joins the rows from
    ''' position line + 1 onward, placing the StringTable value before each one. With line = 2 and
    ''' rows A, B, C, only C is kept, and a line of 0 or less keeps every row. The stored connection
    ''' must already be open for ExecuteReader to work.
    ''' </summary>
    Private Function QueryTextValue(ByVal str As String, ByVal line As Integer) As String
        '第一个参数是SQL语句，第二个参数为行数

        '第一步：	连接数据库，准备好查询语句
        Dim connection As OleDbConnection
        connection = _connection
        Dim command As New OleDbCommand(str, connection)
        Dim rs As String = String.Empty
        Using myReader As OleDbDataReader = command.ExecuteReader
            While myReader.Read() '一行一行读取内容
                ' line counts down once per row, so rows are kept only after it drops below 1.
                If line < 1 Then
                    rs = rs & StringTable.pjp(9654) & myReader.GetString(0).ToString
                End If
                line = line - 1
            End While
        End Using
        ' Drops the first character, the separator put before the first kept value. If no row was
        ' kept, rs is empty and so is the result.
        QueryTextValue = Mid(rs, 2)

    End Function

    ''' <summary>
    ''' The grid's mouse-down is raised as this control's MouseDown, with the grid still as sender.
    ''' </summary>
    Private Sub RaiseMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        RaiseEvent MouseDown(sender, e)

    End Sub

    Private Sub RaiseMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseUp
        ' Mouse-up is passed on as GridMouseUp.
        RaiseEvent GridMouseUp(sender, e)
    End Sub

    Private Sub RaiseMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseClick
        ' Mouse-click is passed on as GridMouseClick.
        RaiseEvent GridMouseClick(sender, e)

    End Sub

    ''' <summary>
    ''' A column added to the grid is raised as this control's ColumnAdded, with the same arguments.
    ''' </summary>
    Private Sub RaiseColumnAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnAdded
        RaiseEvent ColumnAdded(sender, e)
    End Sub

    ''' <summary>
    ''' Starts a fresh load. With paging, the counters go back to item 0, page 1 and 0 pages before
    ''' BackgroundWorker1 runs. Without paging, BackgroundWorker2 runs and no counters change. If
    ''' the chosen worker is busy, nothing happens, and the counters are not reset either.
    ''' </summary>
    Public Sub ReloadData()
        If PagingEnabled Then
            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True
            If Not BackgroundWorker1.IsBusy Then
                Timer1.Enabled = False
                ProgressIndicator1.Start()
                Panel5.Visible = True
                _itemCount = 0
                _pageIndex = 1
                _totalPages = 0
                BackgroundWorker1.RunWorkerAsync()
            End If
        Else
            BackgroundWorker2.WorkerReportsProgress = True
            BackgroundWorker2.WorkerSupportsCancellation = True
            If Not BackgroundWorker2.IsBusy Then
                Timer1.Enabled = False
                ProgressIndicator1.Start()
                Panel5.Visible = True
                BackgroundWorker2.RunWorkerAsync()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Does the same as ReloadData after first unbinding the grid, so the old rows leave the grid
    ''' before the new load. Any exception from unbinding is ignored.
    ''' </summary>
    Public Sub ClearAndReload()
        Try
            DataGridView1.DataSource = Nothing
        Catch ex As Exception

        End Try

        If PagingEnabled Then
            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True
            If Not BackgroundWorker1.IsBusy Then
                Timer1.Enabled = False
                ProgressIndicator1.Start()
                Panel5.Visible = True
                _itemCount = 0
                _pageIndex = 1
                _totalPages = 0
                BackgroundWorker1.RunWorkerAsync()
            End If
        Else
            BackgroundWorker2.WorkerReportsProgress = True
            BackgroundWorker2.WorkerSupportsCancellation = True
            If Not BackgroundWorker2.IsBusy Then
                Timer1.Enabled = False
                ProgressIndicator1.Start()
                Panel5.Visible = True
                BackgroundWorker2.RunWorkerAsync()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Stores the connection that QueryTextValue queries; it is not opened here.
    ''' </summary>
    Public Sub SetConnection(ByVal database As OleDbConnection)
        _connection = database
    End Sub
    Public Sub ShowLoadingPanel()
        ProgressIndicator1.Start()
        Panel5.Visible = True

    End Sub
    ''' <summary>
    ''' Only turns Timer1 on; Panel5 and ProgressIndicator1 are not touched here, unlike
    ''' ShowLoadingPanel, which shows them at once.
    ''' </summary>
    Public Sub HideLoadingPanel()
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Moves one page forward with no upper bound check, and the index changes even when
    ''' BackgroundWorker1 is busy and no load starts. All page buttons use BackgroundWorker1,
    ''' whatever PagingEnabled is.
    ''' </summary>
    Private Sub ShowNextPage(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        _pageIndex = _pageIndex + 1
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        If Not BackgroundWorker1.IsBusy Then
            Timer1.Enabled = False
            ProgressIndicator1.Start()
            Panel5.Visible = True
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub
    Private Sub ShowPreviousPage(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' There is no lower bound here, so pressing this on page 1 gives index 0.
        _pageIndex = _pageIndex - 1
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        If Not BackgroundWorker1.IsBusy Then
            Timer1.Enabled = False
            ProgressIndicator1.Start()
            Panel5.Visible = True
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub
    Private Sub ShowFirstPage(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' Returns to page 1 and reloads through BackgroundWorker1.
        _pageIndex = 1
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        If Not BackgroundWorker1.IsBusy Then
            Timer1.Enabled = False
            ProgressIndicator1.Start()
            Panel5.Visible = True
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub
    Private Sub ShowLastPage(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' The page index takes the page count, which ReloadData and ClearAndReload set to 0.
        _pageIndex = _totalPages
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        If Not BackgroundWorker1.IsBusy Then
            Timer1.Enabled = False
            ProgressIndicator1.Start()
            Panel5.Visible = True
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub

End Class
End Namespace
