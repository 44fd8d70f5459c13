''' <summary>
''' Drives the item editor, the cash entry window and the payment entry dialog through their buttons
''' against a fresh data file, then checks both what the window shows and the rows left in b002 and
''' 收支明细. Each test opens its own data file first. Clicks whose messages are checked run inside a
''' DialogAnswers block, which records each dialog's text in order and answers it. Shared helpers
''' seed an item and select it, so the tests differ mainly in the input typed and the button
''' pressed.
''' </summary>
Public Class EntryTests
    ''' <summary>
    ''' Searches every level of the tree by key; Single makes the test fail if the key is missing or
    ''' sits on more than one node.
    ''' </summary>
    Private Shared Function Node(ByVal tree As TreeView, ByVal key As String) As TreeNode
        Return tree.Nodes.Find(key, True).Single()
    End Function

    <Fact>
    Public Sub ItemEditorAddsRenamesAndDeletesItems()
        OpenNewDataFile()
        Dim editor As New PageBrowser.PageBrowserForm
        editor.Show()
        ' With the root node selected, the add button proposes the first code, 0001, for a new
        ' top-level item.
        editor.TreeView1.SelectedNode = editor.TreeView1.Nodes(0)
        editor.ToolStripButton1.PerformClick()
        Assert.Equal("0001", editor.CodeBox.Text)
        editor.NameBox.Text = "办公"
        editor.CheckBox1.Checked = False
        editor.Button1.PerformClick()
        ' Reselecting the saved node and saving a new name must rename it, not add a second node,
        ' since Node fails on a duplicate key.
        editor.TreeView1.SelectedNode = Node(editor.TreeView1, "0001")
        editor.NameBox.Text = "差旅"
        editor.Button1.PerformClick()
        Assert.Equal("差旅", Node(editor.TreeView1, "0001").Text)
        editor.Close()
        ' A new editor reads the tree back from the data file, so the new name must have been
        ' stored, not only shown.
        editor = New PageBrowser.PageBrowserForm
        editor.Show()
        Assert.Equal("差旅", Node(editor.TreeView1, "0001").Text)
        editor.TreeView1.SelectedNode = Node(editor.TreeView1, "0001")
        editor.ToolStripButton2.PerformClick()
        Assert.Empty(editor.TreeView1.Nodes.Find("0001", True))
        Assert.Equal(0, DataAccess2.RecordGateway.ReadTable("select id from b002").Rows.Count)
        editor.Close()
    End Sub

    ''' <summary>
    ''' Seeds item 0001, then adds and saves a child under it; the child gets code 00010001, the
    ''' parent's code followed by 0001.
    ''' </summary>
    Private Shared Function EditorWithNewChild() As PageBrowser.PageBrowserForm
        Execute("insert into b002 (id, mc) values ('0001', '办公')")
        Dim editor As New PageBrowser.PageBrowserForm
        editor.Show()
        editor.CheckBox1.Checked = False
        editor.TreeView1.SelectedNode = Node(editor.TreeView1, "0001")
        editor.ToolStripButton1.PerformClick()
        editor.NameBox.Text = "纸张"
        editor.Button1.PerformClick()
        Return editor
    End Function

    <Fact>
    Public Sub ItemEditorSavingANewChildAgainKeepsItsParent()
        OpenNewDataFile()
        Dim editor = EditorWithNewChild()
        ' A second save of the same child must update it in place: the parent keeps its name and
        ' the child keeps code 00010001.
        editor.Button1.PerformClick()
        Assert.Equal("办公", Node(editor.TreeView1, "0001").Text)
        Assert.Equal("纸张", Node(editor.TreeView1, "00010001").Text)
        editor.Close()
    End Sub

    <Fact>
    Public Sub ItemEditorDoesNotDeleteTheParentOfANewChild()
        OpenNewDataFile()
        Dim editor = EditorWithNewChild()
        ' Right after a child is added, the delete button is disabled.
        Assert.False(editor.ToolStripButton2.Enabled)
        editor.Close()
    End Sub

    <Fact>
    Public Sub ItemEditorRefusesToDeleteAnItemWithRecords()
        OpenNewDataFile()
        Execute("insert into b002 (id, mc) values ('0001', '现金')")
        ' One 收支明细 row whose Project is 0001 counts as a transaction on the item and blocks its
        ' deletion.
        Execute("insert into 收支明细 (Project, 收入) values ('0001', 5)")
        Dim editor As New PageBrowser.PageBrowserForm
        editor.Show()
        editor.TreeView1.SelectedNode = Node(editor.TreeView1, "0001")
        Using answers As New DialogAnswers(DialogResult.OK)
            editor.ToolStripButton2.PerformClick()
            Assert.Equal({"该编号已有交易记录，不能删除！"}, answers.Shown)
        End Using
        Assert.Equal(1, DataAccess2.RecordGateway.ReadTable("select id from b002").Rows.Count)
        editor.Close()
    End Sub

    ''' <summary>
    ''' Fresh data file with item 0001 seeded, the cash entry window shown and the tree node keyed
    ''' 01 selected.
    ''' </summary>
    Private Shared Function OpenCashEntry() As DataFilter.DataFilterForm
        OpenNewDataFile()
        Execute("insert into b002 (id, mc) values ('0001', '现金')")
        Dim entry As New DataFilter.DataFilterForm
        entry.Show()
        entry.TreeView1.SelectedNode = Node(entry.TreeView1, "01")
        Return entry
    End Function

    <Fact>
    Public Sub CashEntrySavesAndUpdatesTheBalance()
        Dim entry = OpenCashEntry()
        entry.CheckBox1.Checked = True
        Using answers As New DialogAnswers(DialogResult.OK)
            ' Two saves of 25 and 10 leave 35 in Tyje, so the balance accumulates across saves in
            ' one window.
            entry.Tje.Text = "25"
            entry.Button1.PerformClick()
            entry.Tje.Text = "10"
            entry.Button1.PerformClick()
            Assert.Equal({"保存成功", "保存成功"}, answers.Shown)
        End Using
        Assert.Equal("35", entry.Tyje.Text)
        ' Ordered by ID, the row at index 1 must carry the item code, the item name taken from
        ' b002, the 25 income and a running total of 35.
        Dim saved = DataAccess3.ReportGateway.LoadTable("select * from 收支明细 order by ID")
        Assert.Equal("0001", saved.Rows(1)("Project"))
        Assert.Equal("现金", saved.Rows(1)("Items"))
        Assert.Equal(25.0, CDbl(saved.Rows(1)("收入")))
        Assert.Equal(35.0, CDbl(saved.Rows(1)("收入合计")))
        entry.Close()
    End Sub

    <Fact>
    Public Sub CashEntryRefusesAnEmptyItemOrAZeroAmount()
        Dim entry = OpenCashEntry()
        Using answers As New DialogAnswers(DialogResult.OK)
            ' A zero amount is refused first; then, with the root node selected, an amount of 5 is
            ' refused for the missing item, and neither attempt writes a row.
            entry.Tje.Text = "0"
            entry.Button1.PerformClick()
            entry.TreeView1.SelectedNode = entry.TreeView1.Nodes(0)
            entry.Tje.Text = "5"
            entry.Button1.PerformClick()
            Assert.Equal({"请填写总额", "请填写明细"}, answers.Shown)
        End Using
        Assert.Equal(0, DataAccess3.ReportGateway.LoadTable("select * from 收支明细").Rows.Count)
        entry.Close()
    End Sub

    <Fact>
    Public Sub CashEntryAsksToContinueAndClosesOnNo()
        Dim entry = OpenCashEntry()
        ' With CheckBox1 cleared, a successful save asks whether to continue: OK keeps the window
        ' open, No closes it.
        entry.CheckBox1.Checked = False
        Using answers As New DialogAnswers(DialogResult.OK)
            entry.Tje.Text = "7"
            entry.Button1.PerformClick()
            Assert.True(entry.Visible)
        End Using
        Using answers As New DialogAnswers(DialogResult.No)
            entry.Tje.Text = "8"
            entry.Button1.PerformClick()
            Assert.Equal({"保存成功，是否继续录入？"}, answers.Shown)
        End Using
        ' Closing may dispose or only hide the window, so either counts; the two saves still total
        ' 7 + 8 = 15.
        Assert.True(entry.IsDisposed OrElse Not entry.Visible)
        Assert.Equal(15.0, DataAccess3.ReportGateway.ReadTotal())
    End Sub

    ''' <summary>
    ''' Inserts an open 应收 row through the gateway and takes its ID as the largest in 收支明细, which
    ''' holds because the file is fresh.
    ''' </summary>
    Private Shared Function AddOpenItem(ByVal amount As Double) As Models.AuditRecord
        Dim item As New Models.AuditRecord With {.Name = "0001", .Code = "张三", .Amount = amount, .Description = "应收", .Status = ""}
        Assert.True(DataAccess3.ReportGateway.InsertRecord(item))
        item.Id = CLng(DataAccess3.ReportGateway.LoadTable("select max(ID) from 收支明细").Rows(0)(0))
        Return item
    End Function

    <Fact>
    Public Sub PartPaymentShrinksTheItemAndFullPaymentRemovesIt()
        OpenNewDataFile()
        Dim part = AddOpenItem(100)
        Dim full = AddOpenItem(40)
        Using answers As New DialogAnswers(DialogResult.OK)
            ' Paying 30 of 100 leaves the record with 70; paying all 40 of 40 deletes the record
            ' outright.
            Dim entry As New EntryDialogs.EntryForm(part)
            entry.Show()
            entry.AmountField.Text = "30"
            entry.OK_Button.PerformClick()
            entry = New EntryDialogs.EntryForm(full)
            entry.Show()
            entry.AmountField.Text = "40"
            entry.OK_Button.PerformClick()
            Assert.Equal({"保存成功", "保存成功"}, answers.Shown)
        End Using
        Assert.Equal(70.0, DataAccess3.ReportGateway.ReadRecord(part.Id.ToString()).Amount)
        Assert.False(DataAccess3.ReportGateway.RecordExists(full.Id.ToString()))
    End Sub
End Class
