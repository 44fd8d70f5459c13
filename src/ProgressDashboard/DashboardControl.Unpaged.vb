' Pages the results of an OleDb query in a grid and shows a gradient loading panel while data
' loads. Each paging button moves _pageIndex within its range and, if BackgroundWorker1 is idle,
' disables Timer1, starts ProgressIndicator1, shows Panel5 and starts the worker.
' BackgroundWorker2 runs the filtered query through ReadTable and FillTable on the worker thread
' and binds the rows on the UI thread. Its completion shows the row count, raises ProgressState
' and enables Timer1, whose tick hides the panel again.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace ProgressDashboard
Partial Class DashboardControl
    Inherits System.Windows.Forms.UserControl

    Public Event ProgressState As DeferredAction

    Private Sub ShowThreePagesBack(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Steps back three positions but never below 1: index 2 becomes 1 and index 7 becomes 4.
        ' IIf returns Object, hence the CInt.
        _pageIndex = CInt(IIf(_pageIndex - 3 >= 1, _pageIndex - 3, 1))
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        ' When a run is already in progress, the new index is kept but this click starts no run.
        If Not BackgroundWorker1.IsBusy Then
            ' Disabling Timer1 stops a pending tick from hiding the loading panel while this run
            ' works, since Timer1_Tick is what hides it.
            Timer1.Enabled = False
            ProgressIndicator1.Start()
            Panel5.Visible = True
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub ShowThreePagesOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Step forward three positions, never past _totalPages; with 10 pages, 9 becomes 10.
        _pageIndex = CInt(IIf(_pageIndex + 3 > _totalPages, _totalPages, _pageIndex + 3))
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        If Not BackgroundWorker1.IsBusy Then
            Timer1.Enabled = False
            ProgressIndicator1.Start()
            Panel5.Visible = True
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Acts once per enable: the first tick turns the timer off, so the panel is hidden once
        ' after each completed load.
        Timer1.Enabled = False
        ProgressIndicator1.Stop()
        Panel5.Visible = False
    End Sub

    Private Sub LayoutPanels(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres Panel5 over the grid, using only the grid's Top as an offset. For a 600x400 grid
        ' at Top 50 and a 200x100 panel, Left is 200 and Top is 200.
        Panel5.Left = CInt((DataGridView1.Width - Panel5.Width) / 2)
        Panel5.Top = CInt((DataGridView1.Height - Panel5.Height) / 2 + DataGridView1.Top)
        Panel1.Refresh()
        Panel2.Refresh()
    End Sub

    Private Sub PaintLoadingPanel(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel5.Paint
        Dim g As Graphics = e.Graphics
        Dim borderPen As New Pen(_topLineColor, 1.0F)
        ' The width and height are one pixel less so that the right and bottom edges of the
        ' 1-pixel border stay inside the panel.
        Dim rect As New Rectangle(0, 0, Panel5.Width - 1, Panel5.Height - 1)
        Dim gradientBrush As New LinearGradientBrush(rect, TopGradientRightColor, TopGradientLeftColor, LinearGradientMode.Horizontal)
        With g
            .Clear(Color.FromArgb(250, 250, 250))
            .CompositingMode = CompositingMode.SourceOver
            .CompositingQuality = CompositingQuality.HighQuality
            .InterpolationMode = InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = PixelOffsetMode.HighSpeed
            .SmoothingMode = SmoothingMode.HighQuality
            .TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            .FillRectangle(gradientBrush, rect)
            .DrawRectangle(borderPen, rect)
        End With
        gradientBrush.Dispose()
        borderPen.Dispose()
    End Sub

    Private Sub LoadAllRows(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork

        ' This runs on the worker thread, so the query runs here, but binding is marshalled to the
        ' UI thread through Invoke, which waits until BindTable has finished; Mono's Invoke needs
        ' both EventHandler arguments. The query is the select clause filtered by the where clause.
        Me.Invoke(New EventHandler(AddressOf BindTable), New Object() {ReadTable(_selectClause & " WHERE " & _whereClause), EventArgs.Empty})

    End Sub

    Private Sub HandleWorkCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        ' Because Invoke waited for BindTable during DoWork, the grid already holds the new rows
        ' when they are counted here.
        Label7.Text = "" & DataGridView1.RowCount.ToString()
        RaiseEvent ProgressState()
        ' The loading panel stays visible until the next tick, when Timer1_Tick stops the
        ' indicator and hides it.
        Timer1.Enabled = True
    End Sub

    Public Function ReadTable(ByVal sql As String) As System.Data.DataTable
        Dim tableName As String
        ' CType throws an InvalidCastException if _connection is not an OleDbConnection.
        Dim sqlConnection As System.Data.OleDb.OleDbConnection = CType(_connection, System.Data.OleDb.OleDbConnection)
        tableName = "result"

        ' "result" is the key under which FillTable stores the table and later looks it up.
        Return FillTable(sql, tableName, sqlConnection)

    End Function

    Public Function FillTable(ByVal sql As String, ByVal tableName As String, ByVal sqlConnection As System.Data.OleDb.OleDbConnection) As System.Data.DataTable
        Dim sqlDataAdapter As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter()
        Dim oleDbCommand As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(sql, sqlConnection)
        Dim resultDataSet As System.Data.DataSet = New System.Data.DataSet()
        Dim resultTable As System.Data.DataTable = New System.Data.DataTable()

        Try
            sqlDataAdapter.SelectCommand = oleDbCommand

            ' Fill opens a closed connection itself and closes it again afterwards.
            sqlDataAdapter.Fill(resultDataSet, tableName)
            resultTable = resultDataSet.Tables(tableName)
            Return resultTable
        Catch ex As Exception
            ' Any failure, such as bad SQL or a connection error, returns the empty table made at
            ' the start, so callers get zero rows instead of an exception.
            Return resultTable
        End Try

    End Function
End Class
End Namespace
