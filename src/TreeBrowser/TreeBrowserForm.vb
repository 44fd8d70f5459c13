' Builds a task tree from the Four_flg and abbreviation tables, shows the selected node's record
' in the text boxes, and lets the user create, save and delete entries. Load calls Add_Node to
' build the tree. AfterSelect fills the boxes and enables the buttons by node level and child
' count. The usual order is to select a parent, click ToolStripButton1 to prepare a new code under
' it, type a name, then click Button1, which inserts a child under the still-selected node or
' updates an existing record. ToolStripButton2 deletes only childless nodes.
Imports DataAccess4
Imports Records
Imports Messages

Namespace TreeBrowser
Partial Class TreeBrowserForm

    '加载页面
    Private Sub TreeBrowserForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A fixed single border stops the user from resizing the form.
        Me.FormBorderStyle = FormBorderStyle.FixedSingle

        Add_Node()
    End Sub

    '加载树节点
    Private Sub Add_Node()
        Dim node As TreeNode
        Dim node_1 As TreeNode
        Dim node_2 As TreeNode
        Dim node_3 As TreeNode
        Dim node_4 As TreeNode
        Dim Four_flg_Dt As DataTable
        Dim Four_flg_dv As DataView
        Dim dv_2 As DataView
        Dim dv_3 As DataView
        Dim abb_dt As DataTable
        Dim row As Integer
        Dim i As Integer
        Dim f As Integer
        Dim k As Integer

        node = New TreeNode
        node_1 = New TreeNode
        node_2 = New TreeNode
        node_3 = New TreeNode
        node_4 = New TreeNode
        Four_flg_Dt = New DataTable
        Four_flg_dv = New DataView
        dv_2 = New DataView
        dv_3 = New DataView

        ' Clearing first lets Add_Node rebuild the tree without duplicating nodes.
        Me.TreeView1.Nodes.Clear()

        ' The root is level 0 and has no record; every loaded node sits below it, and
        ' AfterSelect's level checks count from here.
        node = TreeView1.Nodes.Add("", "任务")

        ' Column 0 of each row becomes the node's key (Name) and column 1 its text; later queries
        ' and Nodes.Find look nodes up by that key.
        Four_flg_Dt = RecordRepository.LoadTable("select *from Four_flg ")

        abb_dt = New DataTable
        abb_dt = RecordRepository.LoadTable("select *from abbreviation")

        ' Each nesting level gets its own view of the abbreviation table, so an inner loop can
        ' change its RowFilter without disturbing the rows an outer loop is still indexing.
        Four_flg_dv.Table = abb_dt
        dv_2.Table = abb_dt
        dv_3.Table = abb_dt

        For row = 0 To Four_flg_Dt.Rows.Count - 1

            ' DoEvents lets the form repaint and handle other events while the tree is only partly
            ' built.
            My.Application.DoEvents()
            node_1 = node.Nodes.Add(CStr(Four_flg_Dt.Rows(row)(0)), CStr(Four_flg_Dt.Rows(row)(1)))

            Four_flg_dv.RowFilter = "Four_flg='" & Four_flg_Dt.Rows(row)(0) & "'" & (Four_flg_Dt.Rows(row)(0).ToString.Length + 4)

            ' Four nested loops under the root give nodes at levels 1 to 4, which is the range
            ' AfterSelect handles.
            For i = 0 To Four_flg_dv.Count - 1

                My.Application.DoEvents()
                node_2 = node_1.Nodes.Add(Four_flg_dv(i)(0).ToString, Four_flg_dv(i)(1).ToString)

                dv_2.RowFilter = "Four_flg='" & Four_flg_dv(i)(0) & "'" & (Four_flg_dv(i)(0).ToString.Length + 4)

                For f = 0 To dv_2.Count - 1

                    My.Application.DoEvents()
                    node_3 = node_2.Nodes.Add(dv_2(f)(0).ToString, dv_2(f)(1).ToString)

                    dv_3.RowFilter = "Four_flg='" & dv_2(f)(0) & "'" & (dv_2(f)(0).ToString.Length + 4)

                    For k = 0 To dv_3.Count - 1

                        My.Application.DoEvents()
                        node_4 = node_3.Nodes.Add(dv_3(k)(0).ToString, dv_3(k)(1).ToString)

                    Next
                Next
            Next

        Next
        ' Only the root is expanded, so just the first level is visible after loading.
        TreeView1.Nodes(0).Expand()

    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        Dim Change_dt As DataTable
        Dim level As Integer

        Change_dt = New DataTable
        ' The root is level 0, Four_flg rows are level 1, and the three filtered levels below them
        ' are 2 to 4.
        level = TreeView1.SelectedNode.Level

        If level = 0 Then

            ' The root has no record to show, and it can never be deleted.
            Tsjbh.Text = ""
            Tsjmc.Text = ""
            Tbh.Text = ""
            Txh.Text = ""
            Tmc.Text = ""
            Tbz.Text = ""
            ToolStripButton2.Enabled = False

        ElseIf level >= 1 AndAlso level <= 4 Then

            ' The parent's key and text go in the upper boxes; for a level 1 node that parent is
            ' the root.
            Tsjbh.Text = TreeView1.SelectedNode.Parent.Name
            Tsjmc.Text = TreeView1.SelectedNode.Parent.Text

            ' Single quotes in the key are doubled so they stay inside the SQL string literal.
            Change_dt = RecordRepository.LoadTable("select *from Change_1 where Change_1.number='" & TreeView1.SelectedNode.Name.Replace("'", "''") & "'")

            Tbh.Text = Change_dt.Rows(0).Item("").ToString
            Txh.Text = Change_dt.Rows(0).Item("shuju3").ToString
            Tmc.Text = Change_dt.Rows(0).Item("").ToString
            Tbz.Text = Change_dt.Rows(0).Item("").ToString

            ' Only a leaf may be deleted, so a node with children keeps the delete button
            ' disabled.
            If TreeView1.SelectedNode.Nodes.Count > 0 Then
                ToolStripButton2.Enabled = False
            Else
                ToolStripButton2.Enabled = True
            End If

        End If

        ' Adding is blocked below level 3, so a new child can be placed at level 4 at most.
        If TreeView1.SelectedNode.Level > 3 Then
            ToolStripButton1.Enabled = False
        Else
            ToolStripButton1.Enabled = True
        End If

    End Sub

#Region "Button"
    '删除节点
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim level As Integer
        Dim dlg As WelcomeDialog

        Try
            Dim table_dt As DataTable = New DataTable

            level = TreeView1.SelectedNode.Level

            If level = 0 Then

                Exit Sub

            ElseIf level >= 1 AndAlso level <= 4 Then

                table_dt = RecordRepository.LoadTable("select *from Change_1 " & TreeView1.SelectedNode.Name.Replace("'", "''") & "'")

                ' Any returned row stops the deletion and shows a dialog instead.
                If table_dt.Rows.Count > 0 Then
                    dlg = New WelcomeDialog("", "提示：")
                    dlg.ShowDialog()
                Else
                    ' The database delete runs first; if it throws, the Catch shows the error, skips
                    ' Remove and the node stays in the tree.
                    RecordRepository.DeleteRecord(TreeView1.SelectedNode.Name)
                    TreeView1.SelectedNode.Remove()
                End If

            End If

        Catch ex As Exception
            ' A failure in the query or the delete is reported in a message box.
            MsgBox(ex.Message)
        End Try

    End Sub

    '生成新编号
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        Dim table_dt As DataTable
        Dim fmt As String
        Dim i As Integer

        ' Any exception is swallowed, so a failed lookup leaves the text boxes unchanged.
        Try
            Dim new_bh As String = ""

            table_dt = New DataTable

            ' The root uses a query without a key; deeper levels pass the selected node's key.
            If TreeView1.SelectedNode.Level = 0 Then
                table_dt = RecordRepository.LoadTable("")
            Else
                table_dt = RecordRepository.LoadTable("" & TreeView1.SelectedNode.Name.Replace("'", "''") & "")
            End If

            If table_dt.Rows.Count > 0 Then
                fmt = ""
                ' Runs once per character of the stored value to build the format pattern.
                For i = 0 To table_dt.Rows(0).Item("").ToString.Length - 1
                    fmt = fmt & ""
                Next
                ' Val reads the leading number, so a stored "0012" gives 12, and adding one gives
                ' 13 before formatting.
                new_bh = Format(Val(table_dt.Rows(0).Item("")) + 1, fmt)
            Else
                ' With no row found, the new code is derived from the selected node's key.
                new_bh = TreeView1.SelectedNode.Name & ""
            End If

            ' The selected node becomes the parent shown in the upper boxes, and the name and note
            ' are cleared for new input.
            Tsjbh.Text = TreeView1.SelectedNode.Name
            Tsjmc.Text = TreeView1.SelectedNode.Text
            Tbh.Text = new_bh
            Tbz.Text = ""
            Tmc.Text = ""
            Tmc.Focus()

        Catch ex As Exception

        End Try

    End Sub
    '修改
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim tsj_bz As Record
        Dim tsj_new As Record

        ' Both a name and a code are required before anything is written.
        If Tmc.Text = "" Then

            Dim dlg As New WelcomeDialog("不完整请把信息输入完整后，才可以修改信息！", "提示：")
            dlg.ShowDialog()
            Tmc.Focus()
            Exit Sub
        End If

        If Tbh.Text = "" Then

            Dim dlg_bh As New WelcomeDialog("", "提示：")
            dlg_bh.ShowDialog()
            Exit Sub
        End If

        ' Whether a row exists for the code in Tbh decides between updating that record and
        ' inserting a new one.
        If RecordRepository.LoadTable("" & Tbh.Text.Replace("'", "''") & "'").Rows.Count > 0 Then

            tsj_bz = New Record
            tsj_bz.Title = Tmc.Text
            tsj_bz.Note = Tbz.Text
            tsj_bz.Code = ""
            tsj_bz.Name = Tbh.Text
            RecordRepository.UpdateRecord(tsj_bz)

            ' The node holding the saved code is renamed; after an insert the selected node is
            ' still the new child's parent, so the node is found by its code.
            For Each saved As TreeNode In TreeView1.Nodes.Find(Tbh.Text, True)
                saved.Text = Tmc.Text
            Next

        Else

            tsj_new = New Record
            tsj_new.Title = Tmc.Text
            tsj_new.Note = Tbz.Text
            tsj_new.Code = ""
            tsj_new.Name = Tbh.Text
            RecordRepository.InsertRecord(tsj_new)

            Dim new_node As TreeNode
            ' The new node's key is the saved code, so later queries and Nodes.Find can locate it.
            new_node = TreeView1.SelectedNode.Nodes.Add(Tbh.Text, Tmc.Text)
            ' The selected node now has a child, so it is no longer a leaf that may be deleted.
            ToolStripButton2.Enabled = False

        End If

        ' When CheckBox1 is checked, the next code under the same parent is prepared right away,
        ' so several children can be entered in a row.
        If CheckBox1.Checked Then
            ToolStripButton1.PerformClick()
        End If

    End Sub
#End Region

End Class
End Namespace
