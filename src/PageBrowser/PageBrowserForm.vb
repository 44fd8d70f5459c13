' Shows the b002 code table as a tree under one root, up to four levels deep, where each child's
' id is its parent's id plus four characters. Each node's Name holds the row id and its Text holds
' the display name; the handlers use the Name to query rows and to find nodes again. Selecting a
' node fills the edit boxes and sets which toolbar buttons are enabled. The add button proposes
' the next id under the selected node without saving anything. Button1 then updates or inserts the
' row and changes the tree to match.
Namespace PageBrowser
Friend Class PageBrowserForm

    Private Sub PageBrowserForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        LoadTree()
    End Sub

    ''' <summary>
    ''' Reads the four-character top-level ids, then the whole table once, and finds children
    ''' through three DataViews over that table. Each view keeps ids that start with the parent id
    ''' and are exactly four characters longer. For example, parent "0101" matches "01010003" but
    ''' not "010100030001". Rows that do not fit this chain, or sit deeper than level 4, are not
    ''' shown. Column 0 becomes the node key and column 1 its text.
    ''' </summary>
    Private Sub LoadTree()
        Dim rootNode As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
        Dim Treenode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
        Dim Treenode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
        Dim Treenode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
        Dim Treenode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
        Dim dt1 As DataTable = New DataTable
        Dim d2 As DataView = New DataView
        Dim d3 As DataView = New DataView
        Dim d4 As DataView = New DataView
        Dim i As Integer
        Dim m As Integer
        Dim n As Integer
        Dim k As Integer

        TreeView1.Nodes.Clear()
        rootNode = TreeView1.Nodes.Add("", "全部")
        dt1 = DataAccess2.RecordGateway.ReadTable("select * from b002 where len(id)=4 order by id")
        Dim dtAll As DataTable = New DataTable
        dtAll = DataAccess2.RecordGateway.ReadTable("select * from b002")
        d2.Table = dtAll
        d3.Table = dtAll
        d4.Table = dtAll

        For i = 0 To dt1.Rows.Count - 1
            ' Lets the form repaint and handle other events while a large table is being loaded.
            My.Application.DoEvents()
            Treenode1 = rootNode.Nodes.Add(CStr(dt1.Rows(i)(0)), CStr(dt1.Rows(i)(1)))
            d2.RowFilter = "id like '" & dt1.Rows(i)(0) & "%' and len(id)=" & (dt1.Rows(i)(0).ToString.Length + 4)
            For m = 0 To d2.Count - 1
                My.Application.DoEvents()
                Treenode2 = Treenode1.Nodes.Add(d2(m)(0).ToString, d2(m)(1).ToString)
                d3.RowFilter = "id like '" & d2(m)(0) & "%' and len(id)=" & (d2(m)(0).ToString.Length + 4)
                For n = 0 To d3.Count - 1
                    My.Application.DoEvents()
                    Treenode3 = Treenode2.Nodes.Add(d3(n)(0).ToString, d3(n)(1).ToString)
                    d4.RowFilter = "id like '" & d3(n)(0) & "%' and len(id)=" & (d3(n)(0).ToString.Length + 4)
                    For k = 0 To d4.Count - 1
                        My.Application.DoEvents()
                        Treenode4 = Treenode3.Nodes.Add(d4(k)(0).ToString, d4(k)(1).ToString)
                    Next
                Next
            Next
        Next
        ' Only the root is expanded; the lower levels start collapsed.
        TreeView1.Nodes(0).Expand()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim dt2 As DataTable = New DataTable
        ' Level 0 is the root and has no row, so the boxes are cleared and delete is turned off.
        Dim level As Integer = TreeView1.SelectedNode.Level
        If level = 0 Then
            ParentCodeBox.Text = ""
            ParentNameBox.Text = ""
            CodeBox.Text = ""
            SerialBox.Text = ""
            NameBox.Text = ""
            RemarkBox.Text = ""
            ToolStripButton2.Enabled = False
        Else
            If level >= 1 AndAlso level <= 4 Then
                ParentCodeBox.Text = TreeView1.SelectedNode.Parent.Name
                ParentNameBox.Text = TreeView1.SelectedNode.Parent.Text
                ' Expects the node's row to still exist, because Rows(0) is read without a count
                ' check.
                dt2 = DataAccess2.RecordGateway.ReadTable("select * from b002 where id='" & Replace(TreeView1.SelectedNode.Name, "'", "''") & "'")
                CodeBox.Text = dt2.Rows(0)("id").ToString
                SerialBox.Text = dt2.Rows(0)("xh").ToString
                NameBox.Text = dt2.Rows(0)("mc").ToString
                RemarkBox.Text = dt2.Rows(0)("bz").ToString
                ' Delete is enabled only on leaves, so a row that has children in the tree cannot
                ' be removed from here.
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    ToolStripButton2.Enabled = False
                Else
                    ToolStripButton2.Enabled = True
                End If
            End If
        End If
        ' Add is turned off at level 4, because LoadTree builds no fifth level.
        If TreeView1.SelectedNode.Level > 3 Then
            ToolStripButton1.Enabled = False
        Else
            ToolStripButton1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Proposes the next free id under the selected node and fills the boxes; Button1 saves it. It
    ''' takes the highest existing child id and adds one, padded to that id's length. If the parent
    ''' has no children, it appends "0001" to the parent id. Any exception leaves the boxes
    ''' unchanged.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim dt As DataTable
        Dim zeros As String
        Dim i As Integer
        Try
            Dim newCode As String = ""
            dt = New DataTable
            If TreeView1.SelectedNode.Level = 0 Then
                dt = DataAccess2.RecordGateway.ReadTable("select id from b002 where len(id)=4 order by id desc")
            Else
                ' In SQL LIKE each underscore matches exactly one character, so this selects only
                ' direct children: the parent id plus four characters.
                dt = DataAccess2.RecordGateway.ReadTable("select id from b002 where id like '" & Replace(TreeView1.SelectedNode.Name, "'", "''") & "____' order by id desc")
            End If
            If dt.Rows.Count > 0 Then
                zeros = ""
                ' Builds a zero format as long as the highest id, so Format keeps its leading
                ' zeros.
                For i = 0 To dt.Rows(0)("id").ToString.Length - 1
                    zeros = zeros & "0"
                Next
                ' For "01010007", Val gives 1010007; adding one and formatting with eight zeros
                ' gives "01010008". A highest id of "9999" gives "10000", which is five
                ' characters.
                newCode = Format(Val(dt.Rows(0)("id")) + 1, zeros)
            Else
                newCode = TreeView1.SelectedNode.Name & "0001"
            End If
            ParentCodeBox.Text = TreeView1.SelectedNode.Name
            ParentNameBox.Text = TreeView1.SelectedNode.Text
            CodeBox.Text = newCode
            RemarkBox.Text = ""
            NameBox.Text = ""
            NameBox.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a level 1–4 entry unless y_bb2 holds its id. The root is never deleted. Errors are
    ''' shown in a message box.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim level As Integer
        Dim dialog As Messages.WelcomeDialog
        Try
            Dim dt As DataTable = New DataTable
            level = TreeView1.SelectedNode.Level
            If level <> 0 Then
                If level >= 1 AndAlso level <= 4 Then
                    ' A match in y_bb2 blocks the delete and shows a message.
                    dt = DataAccess2.RecordGateway.ReadTable("select id from y_bb2 where id='" & Replace(TreeView1.SelectedNode.Name, "'", "''") & "'")
                    If dt.Rows.Count > 0 Then
                        dialog = New Messages.WelcomeDialog("该编号已有交易记录，不能删除！", "提示")
                        dialog.ShowDialog()
                    Else
                        ' The row is removed first; if that throws, the node stays in the tree and
                        ' the message box shows the error.
                        DataAccess2.RecordGateway.RemoveRecord(TreeView1.SelectedNode.Name)
                        TreeView1.SelectedNode.Remove()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The name is checked before the code, and only the name check moves focus back to its
        ' box.
        If NameBox.Text = "" Then
            Dim dialog1 As Messages.WelcomeDialog = New Messages.WelcomeDialog("名称不能为空！", "提示")
            dialog1.ShowDialog()
            NameBox.Focus()
            Exit Sub
        End If
        If CodeBox.Text = "" Then
            Dim dialog2 As Messages.WelcomeDialog = New Messages.WelcomeDialog("编号不能为空！", "提示")
            dialog2.ShowDialog()
            Exit Sub
        End If
        ' An existing id goes to UpdateRecord and renames the node with that id. A new id goes to
        ' InsertRecord and is added as a child of the selected node.
        If DataAccess2.RecordGateway.ReadTable("select id from b002 where id='" & Replace(CodeBox.Text, "'", "''") & "'").Rows.Count > 0 Then
            ' Title takes the name, Note the remark and Name the id, and Code is set to an empty
            ' string.
            Dim rec1 As Records.Record = New Records.Record
            rec1.Title = NameBox.Text
            rec1.Note = RemarkBox.Text
            rec1.Code = ""
            rec1.Name = CodeBox.Text
            DataAccess2.RecordGateway.UpdateRecord(rec1)
            ' After a new child is saved the selected node is still its parent, so the node is
            ' found by its id.
            For Each saved As System.Windows.Forms.TreeNode In TreeView1.Nodes.Find(CodeBox.Text, True)
                saved.Text = NameBox.Text
            Next
        Else
            Dim rec2 As Records.Record = New Records.Record
            rec2.Title = NameBox.Text
            rec2.Note = RemarkBox.Text
            rec2.Code = ""
            rec2.Name = CodeBox.Text
            DataAccess2.RecordGateway.InsertRecord(rec2)
            ' The new node is keyed by its id, so later Find calls and queries can locate it. It
            ' is added under whichever node is selected, which after the add button is the parent
            ' that ToolStripButton1 used.
            Dim newNode As System.Windows.Forms.TreeNode = TreeView1.SelectedNode.Nodes.Add(CodeBox.Text, NameBox.Text)
            ' The selected node now has a child, so it is no longer a leaf that may be deleted.
            ToolStripButton2.Enabled = False
        End If
        ' When CheckBox1 is ticked, the next id is prepared at once, so several siblings can be
        ' entered in a row.
        If CheckBox1.Checked Then
            ToolStripButton1.PerformClick()
        End If
    End Sub

End Class
End Namespace
