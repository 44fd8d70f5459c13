' Builds a four-level tree of items from two loaded tables and shows the records for the selected
' node in a grid. It also saves new amounts through ReportGateway.InsertRecord and opens an entry
' dialog for a grid row. Selecting a node sets nodeFilter, and RefreshGrid appends it to the grid
' query. Loading, saving and selecting all finish by calling ResetInputs, so the amount box is
' refilled after each refresh.
Imports DataAccess3
Imports eh
Imports Models

Namespace Payments
Class PaymentForm
    Public Sub New()
        AppHost.StartupHelper.plz()
        PrepareForm(Me)
        '' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds the table last loaded by RefreshGrid, which is also bound to DataGridView1.
    ''' </summary>
    Dim gridData As Object = New DataTable
    ''' <summary>
    ''' The text appended to the grid query. It is empty until a node of level 1 to 4 is selected.
    ''' </summary>
    Dim nodeFilter As Object = ""

    Private Sub LoadTree()
        Dim root As New TreeNode
        Dim level1 As New TreeNode
        Dim level2 As New TreeNode
        Dim level3 As New TreeNode
        Dim level4 As New TreeNode
        Dim dt As New DataTable
        Dim view1 As New DataView
        Dim view2 As New DataView
        Dim view3 As New DataView

        TreeView1.Nodes.Clear()
        root = TreeView1.Nodes.Add("", StringTable.pjp(21986))
        dt = ReportGateway.LoadTable(StringTable.pjp(24016))
        Dim itemTable As New DataTable
        itemTable = ReportGateway.LoadTable(StringTable.pjp(24164))
        ' All three views share itemTable and each keeps its own RowFilter. A view's filter is
        ' only replaced after the loop over that view has finished, so one view per depth is
        ' enough.
        view1.Table = itemTable
        view2.Table = itemTable
        view3.Table = itemTable

        For i As Integer = 0 To dt.Rows.Count - 1
            ' DoEvents lets the window repaint and respond while the nested loops run.
            My.Application.DoEvents()
            level1 = root.Nodes.Add(CStr(dt.Rows(i)(0)), CStr(dt.Rows(i)(1)))
            ' VB's & binds looser than +, so the parent id's length plus 4 is computed before it
            ' is joined in. For an id "01" the filter ends with 6.
            view1.RowFilter = StringTable.pjp(22294) & dt.Rows(i)(0) & StringTable.pjp(22320) & dt.Rows(i)(0).ToString.Length + 4
            For j As Integer = 0 To view1.Count - 1
                My.Application.DoEvents()
                level2 = level1.Nodes.Add(view1(j)(0).ToString, view1(j)(1).ToString)
                view2.RowFilter = StringTable.pjp(22294) & view1(j)(0) & StringTable.pjp(22320) & view1(j)(0).ToString.Length + 4
                For k As Integer = 0 To view2.Count - 1
                    My.Application.DoEvents()
                    level3 = level2.Nodes.Add(view2(k)(0).ToString, view2(k)(1).ToString)
                    view3.RowFilter = StringTable.pjp(22294) & view2(k)(0) & StringTable.pjp(22320) & view2(k)(0).ToString.Length + 4
                    For m As Integer = 0 To view3.Count - 1
                        My.Application.DoEvents()
                        level4 = level3.Nodes.Add(view3(m)(0).ToString, view3(m)(1).ToString)
                    Next
                Next
            Next
        Next

        ' The tree has 1 + 4 levels (0 to 4), and only the root is expanded.
        TreeView1.Nodes(0).Expand()
    End Sub

    Private Sub PaymentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Call LoadTree()
        ' Setting SelectedNode raises AfterSelect, which loads the grid for the root with an empty
        ' filter.
        TreeView1.SelectedNode = TreeView1.Nodes(0)
        Call ResetInputs()
        AmountBox.Focus()
    End Sub

    Private Sub ResetInputs()
        Dim dt As New DataTable
        dt = ReportGateway.LoadTable(StringTable.pjp(23918))
        ' When the lookup returns a row, Tyje shows its first cell passed through Val and
        ' formatted. Otherwise Tyje becomes editable and shows the format string itself as text.
        If dt.Rows.Count > 0 Then
            Tyje.Text = Format(Val(dt.Rows(0)(0).ToString), StringTable.pjp(21974))
        Else
            Tyje.ReadOnly = False
            Tyje.Text = StringTable.pjp(21974)
        End If
        AmountBox.Text = StringTable.pjp(21974)
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim form As New PageBrowser.PageBrowserForm
        form.ShowDialog()
        ' The tree is rebuilt after the dialog closes, so changes made there appear.
        Call LoadTree()
    End Sub

#Region "窗体输入"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ItemNameBox.Text = "" Then
            Dim dialog As New Messages.WelcomeDialog(StringTable.pjp(24502), StringTable.pjp(4044))
            dialog.ShowDialog()
            Exit Sub
        End If
        ' Val returns 0 for empty or non-numeric text, so "abc" is rejected here just like "0".
        If Val(AmountBox.Text) = 0 Then
            Dim dialog2 As New Messages.WelcomeDialog(StringTable.pjp(24524), StringTable.pjp(4044))
            dialog2.ShowDialog()
            AmountBox.Focus()
            Exit Sub
        End If
        Dim record As New AuditRecord
        With record
            .CreatedOn = CDate(Format(DateTimePicker1.Value, StringTable.pjp(3940)))
            ' The code box goes into Name and the name box into Code. The context-menu handler
            ' below fills the record the same way, from the matching grid columns.
            .Name = ItemCodeBox.Text
            .Code = ItemNameBox.Text
            .PreviousBalance = 0
            .Amount = Val(AmountBox.Text)
            .Balance = 0
            .Remark = ""
            .Description = StringTable.pjp(23908)
            .Status = RemarkBox.Text
        End With
        If DataAccess3.ReportGateway.InsertRecord(record) Then
            Call RefreshGrid()
            ' When CheckBox1 is unchecked, the user is asked after each save, and answering No
            ' closes the form.
            If Not CheckBox1.Checked Then
                Dim confirm As New ExitDialogs.ExitConfirmationForm(StringTable.pjp(22636), StringTable.pjp(7242))
                If confirm.ShowDialog() = DialogResult.No Then
                    Me.Close()
                End If
            End If
            Call ResetInputs()
        End If
    End Sub
#End Region

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim dt As New DataTable
        Dim level As Integer = TreeView1.SelectedNode.Level
        If level = 0 Then
            ItemCodeBox.Text = ""
            ItemNameBox.Text = ""
            nodeFilter = ""
        ElseIf level >= 1 AndAlso level <= 4 Then
            ' Doubling single quotes keeps a quote in a node name from ending the string literal
            ' inside the query text.
            Dim nodeName As String = TreeView1.SelectedNode.Name.Replace("'", "''")
            dt = ReportGateway.LoadTable(StringTable.pjp(24312) & nodeName & StringTable.pjp(6766))
            ' Expects the lookup to return at least one row for the selected node.
            ItemCodeBox.Text = dt.Rows(0)("项目编号").ToString
            ItemNameBox.Text = dt.Rows(0)("项目名称").ToString
            ' nodeFilter is appended as-is to the grid query in RefreshGrid. It is empty for the
            ' root.
            nodeFilter = StringTable.pjp(22436) & nodeName & StringTable.pjp(22472)
        End If
        Call RefreshGrid()
    End Sub

    Private Sub RefreshGrid()
        gridData = ReportGateway.LoadTable(StringTable.pjp(24386) & nodeFilter)
        DataGridView1.DataSource = gridData
        ' The context menu is only attached when there are rows, so the payment item can only be
        ' used on a filled grid.
        If DataGridView1.RowCount > 0 Then
            DataGridView1.ContextMenuStrip = ContextMenuStrip1
        Else
            DataGridView1.ContextMenuStrip = Nothing
        End If
        Call ResetInputs()
    End Sub

    Private Sub CheckSelectedLevel(sender As Object, e As EventArgs)
        Dim level As Integer = TreeView1.SelectedNode.Level
        If level = 0 Then
        ElseIf level >= 1 AndAlso level <= 4 Then
        End If
    End Sub

    Private Sub AmountBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles AmountBox.KeyPress
        Select Case Asc(e.KeyChar)
            ' Keys.Enter is 13, the carriage-return code Asc gives for Enter. It is swallowed, and
            ' the keystrokes from the StringTable.pjp entry are sent instead.
            Case Keys.Enter
                SendKeys.Send(StringTable.pjp(22668))
                e.Handled = True
            ' Keys.D0 to Keys.D9 are 48 to 57, which match the codes of the characters '0' to '9'.
            ' Keys.Back is 8, the backspace code, and 46 is '.'.
            Case Keys.D0 To Keys.D9, Keys.Back, 46
                e.Handled = False      '数字键、退格键和小数点，不做处理
            Case Else
                e.Handled = True        '否则不处理该字符
        End Select
    End Sub

    Private Sub 付款ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 付款ToolStripMenuItem.Click
        Dim record As New AuditRecord
        ' Each value is read by column name from the row of the current cell.
        record.Name = DataGridView1("项目编号", DataGridView1.CurrentCellAddress.Y).Value.ToString
        record.Status = DataGridView1("备注", DataGridView1.CurrentCellAddress.Y).Value.ToString
        record.Amount = CDbl(DataGridView1("金额", DataGridView1.CurrentCellAddress.Y).Value.ToString)
        record.Code = DataGridView1("项目名称", DataGridView1.CurrentCellAddress.Y).Value.ToString
        ' Val turns an empty or non-numeric id into 0 before CLng converts it.
        record.Id = CLng(Val(DataGridView1("序号", DataGridView1.CurrentCellAddress.Y).Value.ToString))
        Dim form As New EntryDialogs.EntryForm(record)
        ' The grid is reloaded only when the entry dialog returns OK.
        If form.ShowDialog() = DialogResult.OK Then
            Call RefreshGrid()
        End If
    End Sub

End Class
End Namespace
