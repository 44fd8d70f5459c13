' Loads the dashboard grid one page at a time on BackgroundWorker1 and paints the bottom panel.
' BeginLoad runs FetchPage on the worker thread, which reaches ExecutePagedQuery through
' FetchPageTable; ExecutePagedQuery counts the rows, works out the page count, and fills a
' DataTable for the requested page. BindTable then binds that table on the UI thread.
' OnLoadCompleted updates the labels and navigation buttons, calls the _progressState delegate,
' and enables Timer1, whose tick hides the loading panel. The shared fields _pageIndex,
' _totalPages and _itemCount link the navigation handlers to the query, and _connection must hold
' an open OleDbConnection before any load starts.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace ProgressDashboard
    Partial Friend Class DashboardControl
        Inherits UserControl

        Private Sub PaintBackground(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
            Dim borderPen As New Pen(_bottomLineColor, 1.0F)
            ' The top edge sits at y = -1, so only the left, right and bottom border lines are
            ' visible; Width - 1 keeps the right line inside the panel.
            Dim area As New Rectangle(0, -1, Panel2.Width - 1, Panel2.Height)
            Dim gradientBrush As New LinearGradientBrush(area, BottomGradientLeftColor, BottomGradientRightColor, LinearGradientMode.Horizontal)
            Dim g As Graphics = e.Graphics
            g.Clear(Color.FromArgb(250, 250, 250))
            g.CompositingMode = CompositingMode.SourceOver
            g.CompositingQuality = CompositingQuality.HighQuality
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.PixelOffsetMode = PixelOffsetMode.HighSpeed
            g.SmoothingMode = SmoothingMode.HighQuality
            g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            g.FillRectangle(gradientBrush, area)
            g.DrawRectangle(borderPen, area)
            g = Nothing
            gradientBrush.Dispose()
            borderPen.Dispose()
        End Sub

        <DefaultValue(False)> <Category("BSProperty")> <Description("表格数据是否自动编号.")>
        Public Property AutoNumber As Boolean
            Get
                Return _autoNumber
            End Get
            Set(value As Boolean)
                ' The setter only stores the value and starts no load, so a change shows up on the
                ' next ReloadData or page move; the same holds for the setters below.
                If _autoNumber <> value Then
                    _autoNumber = value
                End If
            End Set
        End Property

        <Category("BSProperty")> <Description("排序类型.")> <DefaultValue(0)>
        Public Property SortOrder As DisplayModel
            Get
                Return _sortOrder
            End Get
            Set(value As DisplayModel)
                If _sortOrder <> value Then
                    _sortOrder = value
                End If
            End Set
        End Property

        <Description("指定主键.")> <Category("BSProperty")>
        Public Property KeyField As String
            Get
                Return _keyField
            End Get
            Set(value As String)
                If _keyField <> value Then
                    _keyField = value
                End If
            End Set
        End Property

        <Description("查询条件.")> <Category("BSProperty")>
        Public Property WhereClause As String
            Get
                Return _whereClause
            End Get
            Set(value As String)
                If _whereClause <> value Then
                    _whereClause = value
                End If
            End Set
        End Property

        <Description("显示列.")> <Category("BSProperty")>
        Public Property DisplayColumns As String
            Get
                Return _displayColumns
            End Get
            Set(value As String)
                If _displayColumns <> value Then
                    _displayColumns = value
                End If
            End Set
        End Property

        <Category("BSProperty")> <Description("select语句.")>
        Public Property SelectClause As String
            Get
                Return _selectClause
            End Get
            Set(value As String)
                If _selectClause <> value Then
                    _selectClause = value
                End If
            End Set
        End Property

        Private Sub BeginLoad(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
            ' The page size is read from PageCount each time a load starts.
            _pageSize = CInt(PageCount)
            ' _totalPages and _itemCount are passed ByRef, so ExecutePagedQuery writes them
            ' directly; if the query throws, they keep whatever was set before the failure.
            ' _pageIndex is passed by value, so clamping in ExecutePagedQuery never changes it.
            ' Invoke blocks until BindTable has bound the table.
            Me.Invoke(New EventHandler(AddressOf BindTable), New Object() {FetchPage(_selectClause, _displayColumns, _keyField, _sortOrder, _pageIndex, _pageSize, _totalPages, _itemCount, _whereClause), EventArgs.Empty})
        End Sub

        Private Sub OnLoadCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
            Label4.Text = StringTable.pjp(34794) & _pageIndex.ToString() & StringTable.pjp(34812) & _totalPages.ToString()
            Label7.Text = StringTable.pjp(34824) & _itemCount.ToString()
            ' All six buttons are disabled when there are no rows or only one page. After that the
            ' code checks the first page, then the last page. On page 1 the forward group
            ' (Button1, 2, 3) is enabled; on the last page the back group (Button4, 5, 6) is
            ' enabled.
            If _itemCount = 0 OrElse _totalPages = 1 Then
                Button1.Enabled = False
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False
                Button6.Enabled = False
            ElseIf _pageIndex = 1 Then
                Button1.Enabled = True
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = False
                Button5.Enabled = False
                Button6.Enabled = False
            ElseIf _pageIndex = _totalPages Then
                Button1.Enabled = False
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = True
                Button5.Enabled = True
                Button6.Enabled = True
            Else
                Button1.Enabled = True
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                Button6.Enabled = True
            End If
            ' The delegate is copied to a local first, so the null test and the call use the same
            ' value.
            Dim handler As DeferredAction = _progressState
            If handler IsNot Nothing Then
                handler.Invoke()
            End If
            ' Timer1's tick stops the spinner and hides Panel5.
            Timer1.Enabled = True
        End Sub

        Private Sub BindTable(table As DataTable, e As EventArgs)
            DataGridView1.DataSource = table
        End Sub

        Private Sub OnRowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
            ' Every row header is renumbered from 1 after each add, so numbering restarts on every
            ' page; removing row 2 of 4 leaves 1, 2 and 3.
            If Not _autoNumber Then
                Return
            End If
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).HeaderCell.Value = (i + 1).ToString()
            Next
        End Sub

        Private Sub OnRowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
            If Not _autoNumber Then
                Return
            End If
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).HeaderCell.Value = (i + 1).ToString()
            Next
        End Sub

        Public Function FetchPage(selectText As String, columns As String, keyField As String, sortOrder As DisplayModel, pageIndex As Integer, pageSize As Integer, ByRef pageCount As Integer, ByRef recordCount As Integer, whereText As String) As DataTable
            ' Forwards all arguments unchanged, including both ByRef counters.
            Return FetchPageTable(selectText, columns, keyField, sortOrder, pageIndex, pageSize, pageCount, recordCount, whereText)
        End Function

        Public Function FetchPageTable(selectText As String, columns As String, keyField As String, sortOrder As DisplayModel, pageIndex As Integer, pageSize As Integer, ByRef pageCount As Integer, ByRef recordCount As Integer, whereText As String) As DataTable
            Dim result As DataTable = Nothing
            Try
                Dim tableText As String = StringTable.pjp(6772) & selectText & StringTable.pjp(34840)
                ' Any sortOrder other than Ascending takes the second order suffix.
                If sortOrder = DisplayModel.Ascending Then
                    result = ExecutePagedQuery(pageIndex, pageSize, keyField, columns, tableText, whereText, StringTable.pjp(6772) & keyField & StringTable.pjp(34848), pageCount, recordCount)
                Else
                    result = ExecutePagedQuery(pageIndex, pageSize, keyField, columns, tableText, whereText, StringTable.pjp(6772) & keyField & StringTable.pjp(34862), pageCount, recordCount)
                End If
            Catch ex As Exception
                result = New DataTable()
            End Try
            Return result
        End Function

        Public Function ExecutePagedQuery(pageIndex As Integer, pageSize As Integer, keyField As String, columns As String, tableText As String, whereText As String, orderBy As String, ByRef pageCount As Integer, ByRef recordCount As Integer) As DataTable
            Dim connection As OleDbConnection
            Dim fromText As String
            Dim countCommand As OleDbCommand
            Dim selectCommand As OleDbCommand
            Dim adapter As OleDbDataAdapter
            Dim table As DataTable

            ' The clamps below change only these local copies. A pageSize below 1 becomes 10.
            If pageIndex < 1 Then
                pageIndex = 1
            End If
            If pageSize < 1 Then
                pageSize = 10
            End If
            If String.IsNullOrEmpty(columns) Then
                columns = StringTable.pjp(34878)
            End If
            If String.IsNullOrEmpty(orderBy) Then
                orderBy = keyField & StringTable.pjp(34848)
            End If
            connection = DirectCast(_connection, OleDbConnection)
            fromText = String.Format(StringTable.pjp(34884), tableText)
            countCommand = New OleDbCommand(String.Format(StringTable.pjp(34920), fromText, whereText), connection)
            ' ExecuteScalar needs the connection already open, and this count comes before any
            ' Fill.
            recordCount = CInt(countCommand.ExecuteScalar())
            ' This is the page count rounded up: 25 rows at size 10 give 2 + 1 = 3 pages, 20 rows
            ' give 2, and 0 rows give 0.
            If recordCount Mod pageSize > 0 Then
                pageCount = recordCount \ pageSize + 1
            Else
                pageCount = recordCount \ pageSize
            End If
            ' Page 1 is tested before the range check. With 0 rows and pageIndex 1, the first-page
            ' query still runs even though pageCount is 0.
            If pageIndex = 1 Then
                Dim firstPageQuery As String = String.Format(StringTable.pjp(35012), columns, fromText, whereText, orderBy, pageSize)
                selectCommand = New OleDbCommand(firstPageQuery, connection)
            ElseIf pageIndex > pageCount Then
                ' Past the last page, the where text is replaced by a fixed one and whereText is
                ' not used.
                Dim emptyPageQuery As String = String.Format(StringTable.pjp(35012), columns, fromText, StringTable.pjp(35106), orderBy, pageSize)
                selectCommand = New OleDbCommand(emptyPageQuery, connection)
            Else
                ' For page 3 at size 10, rowLimit is 30 and skipCount is 20. QueryTextValue then
                ' joins the keys of rows 21 to 30 from the first 30 keys in order.
                Dim rowLimit As Integer = pageSize * pageIndex
                Dim skipCount As Integer = rowLimit - pageSize
                Dim boundaryValue As String = QueryTextValue(String.Format(StringTable.pjp(35012), keyField, fromText, whereText, orderBy, rowLimit), skipCount)
                ' whereText is not an argument of this query; the filter reaches it only through
                ' the keys in boundaryValue.
                Dim pageQuery As String = String.Format(StringTable.pjp(35128), columns, fromText, keyField, boundaryValue, orderBy)
                selectCommand = New OleDbCommand(pageQuery, connection)
            End If
            adapter = New OleDbDataAdapter(selectCommand)
            table = New DataTable()
            adapter.Fill(table)
            Return table
        End Function
    End Class
End Namespace
