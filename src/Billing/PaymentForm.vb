' Records payments against a category tree and shows them in a grid. LoadTree builds up to four
' levels under a root node from two loaded tables. Selecting a node fills the code and name boxes
' and sets nodeFilter, which RefreshGrid appends to its query before rebinding the grid and
' calling UpdateTotal. Button1 validates the entry, inserts an AuditRecord and refreshes. The
' grid's context menu opens an EntryForm for the current row.
Imports App.Dialogs2
Imports DataAccess3
Imports eh
Imports ExitDialogs
Imports Messages
Imports Models
Imports Reporting
Imports TreeBrowser

Namespace Billing
Friend Class PaymentForm

    ''' <summary>
    ''' Holds the table most recently bound to DataGridView1; RefreshGrid replaces it on each
    ''' reload.
    ''' </summary>
    Private gridData As Object = New DataTable
    ''' <summary>
    ''' Empty while the root is selected, so the grid query runs without a node condition.
    ''' </summary>
    Private nodeFilter As String = ""

#Region "初始化"

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub

#End Region

#Region "方法"

    '加载项目树
    Private Sub LoadTree()
        Dim rootNode As TreeNode
        Dim firstNode As TreeNode
        Dim secondNode As TreeNode
        Dim thirdNode As TreeNode
        Dim fourthNode As TreeNode
        Dim topTable As DataTable
        Dim secondView As DataView
        Dim thirdView As DataView
        Dim fourthView As DataView
        Dim allTable As DataTable
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer

        rootNode = New TreeNode
        firstNode = New TreeNode
        secondNode = New TreeNode
        thirdNode = New TreeNode
        fourthNode = New TreeNode
        topTable = New DataTable
        secondView = New DataView
        thirdView = New DataView
        fourthView = New DataView

        ' Clearing first lets the tree be rebuilt after the page browser closes without
        ' duplicating nodes.
        Me.TreeView1.Nodes.Clear()
        ' The root gets an empty key; AfterSelect treats level 0 as "no category".
        rootNode = Me.TreeView1.Nodes.Add("", StringTable.pjp(21986))
        topTable = ReportGateway.LoadTable(StringTable.pjp(21998))
        allTable = New DataTable
        ' allTable is loaded once and shared by three views, so each level is filtered in memory
        ' rather than queried per node.
        allTable = ReportGateway.LoadTable(StringTable.pjp(22146))
        secondView.Table = allTable
        thirdView.Table = allTable
        fourthView.Table = allTable

        ' Each node is keyed by column 0, so SelectedNode.Name later carries that value into
        ' AfterSelect's query. Rows nested deeper than four levels below the root are not added.
        For i = 0 To topTable.Rows.Count - 1
            ' DoEvents keeps the form repainting during a long build, but it also lets other
            ' events run mid-build.
            My.Application.DoEvents()
            firstNode = rootNode.Nodes.Add(CStr(topTable.Rows(i).Item(0)), CStr(topTable.Rows(i).Item(1)))
            ' The filter ends with the parent value's length plus 4; for a parent value "0102"
            ' (length 4) the number appended is 8.
            secondView.RowFilter = StringTable.pjp(22294) & topTable.Rows(i).Item(0) & StringTable.pjp(22320) & (topTable.Rows(i).Item(0).ToString.Length + 4)
            For j = 0 To secondView.Count - 1
                My.Application.DoEvents()
                secondNode = firstNode.Nodes.Add(secondView(j)(0).ToString, secondView(j)(1).ToString)
                thirdView.RowFilter = StringTable.pjp(22294) & secondView(j)(0) & StringTable.pjp(22320) & (secondView(j)(0).ToString.Length + 4)
                For k = 0 To thirdView.Count - 1
                    My.Application.DoEvents()
                    thirdNode = secondNode.Nodes.Add(thirdView(k)(0).ToString, thirdView(k)(1).ToString)
                    fourthView.RowFilter = StringTable.pjp(22294) & thirdView(k)(0) & StringTable.pjp(22320) & (thirdView(k)(0).ToString.Length + 4)
                    For m = 0 To fourthView.Count - 1
                        My.Application.DoEvents()
                        fourthNode = thirdNode.Nodes.Add(fourthView(m)(0).ToString, fourthView(m)(1).ToString)
                    Next
                Next
            Next
        Next

        ' Only the root is expanded; the lower levels start collapsed.
        Me.TreeView1.Nodes(0).Expand()
    End Sub

    '刷新表格
    Private Sub RefreshGrid()
        Me.gridData = ReportGateway.LoadTable(StringTable.pjp(22480) & Me.nodeFilter)
        Me.DataGridView1.DataSource = Me.gridData

        ' The context menu is attached only when rows exist, because its payment item reads values
        ' from the current row.
        If Me.DataGridView1.RowCount > 0 Then
            Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Else
            Me.DataGridView1.ContextMenuStrip = Nothing
        End If

        Call Me.UpdateTotal()
    End Sub

    '显示合计金额
    Private Sub UpdateTotal()
        Dim Dtb As DataTable

        Dtb = New DataTable
        ' This query takes no node condition, so the total shown is the same whatever node is
        ' selected.
        Dtb = ReportGateway.LoadTable(StringTable.pjp(21876))

        If Dtb.Rows.Count > 0 Then
            ' Val gives 0 for non-numeric text, so a non-numeric value is displayed as 0 in the
            ' pjp(21974) format.
            Me.Tyje.Text = Format(Val(Dtb.Rows(0).Item(0).ToString), StringTable.pjp(21974))
        Else
            Me.Tyje.ReadOnly = False
            Me.Tyje.Text = StringTable.pjp(21974)
        End If

        ' Clearing the amount after each refresh means a saved amount is not carried into the next
        ' entry.
        Me.AmountBox.Text = StringTable.pjp(21974)
    End Sub

#End Region

#Region "事件"

    Private Sub PaymentForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        ' The tree must exist before Nodes(0) is selected; setting SelectedNode raises
        ' AfterSelect, which refreshes the grid and total.
        Call Me.LoadTree()
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
        Call Me.UpdateTotal()
    End Sub

    Private Sub TreeView1_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim Dtb As DataTable
        Dim level As Integer

        Dtb = New DataTable
        ' Levels 1 to 4 match the four levels LoadTree builds under the root.
        level = Me.TreeView1.SelectedNode.Level

        If level = 0 Then
            Me.ItemCodeBox.Text = ""
            Me.ItemNameBox.Text = ""
            Me.nodeFilter = ""
        ElseIf level >= 1 AndAlso level <= 4 Then
            ' Rows(0) is read directly, so the query is expected to return the selected node's
            ' row.
            Dtb = ReportGateway.LoadTable(StringTable.pjp(22362) & Me.TreeView1.SelectedNode.Name & StringTable.pjp(6766))
            Me.ItemCodeBox.Text = Dtb.Rows(0).Item(StringTable.pjp(21540)).ToString
            Me.ItemNameBox.Text = Dtb.Rows(0).Item(StringTable.pjp(21552)).ToString
            Me.nodeFilter = StringTable.pjp(22436) & Me.TreeView1.SelectedNode.Name & StringTable.pjp(22472)
        End If

        Call Me.RefreshGrid()
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Dim browser As PageBrowser.PageBrowserForm

        browser = New PageBrowser.PageBrowserForm
        browser.ShowDialog()
        browser.Dispose()
        ' Rebuilding afterwards shows any changes made in the browser.
        Call Me.LoadTree()
    End Sub

    '添加单据
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim record As AuditRecord
        Dim codeDialog As WelcomeDialog
        Dim amountDialog As WelcomeDialog
        Dim confirmForm As ExitConfirmationForm

        ' ItemNameBox is read-only and filled only by selecting a category, so empty means none is
        ' chosen.
        If Me.ItemNameBox.Text = "" Then
            codeDialog = New WelcomeDialog(StringTable.pjp(22596), StringTable.pjp(4044))
            codeDialog.ShowDialog()
            Exit Sub
        ElseIf Val(Me.AmountBox.Text) = 0 Then
            amountDialog = New WelcomeDialog(StringTable.pjp(22618), StringTable.pjp(4044))
            amountDialog.ShowDialog()
            Me.AmountBox.Focus()
            Exit Sub
        End If

        record = New AuditRecord
        ' Formatting to text and converting back keeps only the parts of the date the format
        ' includes.
        record.CreatedOn = CDate(Format(Me.DateTimePicker1.Value, StringTable.pjp(3940)))
        record.Name = Me.ItemCodeBox.Text
        record.Code = Me.ItemNameBox.Text
        record.PreviousBalance = 0
        ' The amount is stored in Amount; PreviousBalance and Balance stay 0.
        record.Amount = Val(Me.AmountBox.Text)
        record.Balance = 0
        record.Remark = ""
        record.Description = StringTable.pjp(21866)
        record.Status = Me.RemarkBox.Text

        ' Refresh, prompt and total run only when the insert reports success.
        If DataAccess3.ReportGateway.InsertRecord(record) Then
            Call Me.RefreshGrid()
            ' With CheckBox1 checked the prompt is skipped; answering No closes the form, though
            ' UpdateTotal still runs after Close.
            If Not Me.CheckBox1.Checked Then
                confirmForm = New ExitConfirmationForm(StringTable.pjp(22636), StringTable.pjp(7242))
                If confirmForm.ShowDialog() = System.Windows.Forms.DialogResult.No Then
                    Me.Close()
                End If
            End If
            Call Me.UpdateTotal()
        End If
    End Sub

    '金额只允许输入数字、小数点和退格
    Private Sub AmountBox_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles AmountBox.KeyPress
        Dim keyCode As Integer

        ' Asc codes line up with these Keys values: D0 to D9 are 48 to 57 ('0' to '9'), Back is 8,
        ' Enter is 13, and 46 is '.'.
        keyCode = Asc(e.KeyChar)
        Select Case keyCode
            Case Keys.Enter
                ' Enter is replaced by a SendKeys string and suppressed, so it never reaches the
                ' text box.
                SendKeys.Send(StringTable.pjp(22668))
                e.Handled = True
            Case Keys.D0 To Keys.D9
                e.Handled = False
            Case Keys.Back
                e.Handled = False
            Case 46
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    '付款
    Private Sub 付款ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 付款ToolStripMenuItem.Click
        Dim record As AuditRecord
        Dim entry As EntryDialogs.EntryForm

        record = New AuditRecord
        ' CurrentCellAddress.Y is the row index of the current cell; each field is read from that
        ' row by column name.
        record.Name = Me.DataGridView1.Item(StringTable.pjp(21540), Me.DataGridView1.CurrentCellAddress.Y).Value.ToString
        record.Status = Me.DataGridView1.Item(StringTable.pjp(21572), Me.DataGridView1.CurrentCellAddress.Y).Value.ToString
        ' CDbl raises an error on non-numeric text, whereas Id goes through Val and becomes 0.
        record.Amount = CDbl(Me.DataGridView1.Item(StringTable.pjp(21564), Me.DataGridView1.CurrentCellAddress.Y).Value.ToString)
        record.Code = Me.DataGridView1.Item(StringTable.pjp(21552), Me.DataGridView1.CurrentCellAddress.Y).Value.ToString
        record.Id = CLng(Val(Me.DataGridView1.Item(StringTable.pjp(8486), Me.DataGridView1.CurrentCellAddress.Y).Value.ToString))

        entry = New EntryDialogs.EntryForm(record)
        ' The grid reloads only when the entry form returns OK.
        If entry.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Call Me.RefreshGrid()
        End If
    End Sub

#End Region
End Class
End Namespace
