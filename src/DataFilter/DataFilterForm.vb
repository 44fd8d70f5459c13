' Windows form for recording an expenditure against a category picked from a tree. On load it
' builds a category tree of up to four levels from the tyje table, shows the running total, and
' focuses the amount box. Selecting a node fills the name and detail boxes from that node's row.
' Saving inserts an AuditRecord whose balance is the shown total plus the entered amount, then
' refreshes the total. The toolbar button opens a page browser and rebuilds the tree once it
' closes.
Imports Messages
Imports ExitDialogs
Imports Models
Imports Reporting
Imports PageBrowser
Namespace DataFilter
Partial Class DataFilterForm
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle 'where Me = your form
        Call LoadTree()
        Call ShowTotal()
        Me.Tje.Focus()
    End Sub

    ''' <summary>
    ''' 生成树
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadTree()
        Dim root As TreeNode
        Dim level1 As TreeNode
        Dim level2 As TreeNode
        Dim level3 As TreeNode
        Dim level4 As TreeNode
        Dim dt As DataTable
        Dim view3 As DataView
        Dim view1 As DataView
        Dim view2 As DataView
        Dim itemTable As DataTable
        Dim i, m, j, k As Integer
        '增加根节点/成员（Add）
        root = New TreeNode()
        level1 = New TreeNode()
        level2 = New TreeNode()
        level3 = New TreeNode()
        level4 = New TreeNode()
        dt = New DataTable()
        view1 = New DataView
        view2 = New DataView
        view3 = New DataView
        TreeView1.Nodes.Clear()
        ' 增加TreeNode  
        root = TreeView1.Nodes.Add("", "当前账号文件夹")
        '查询数据库
        dt = DataAccess3.ReportGateway.LoadTable("select * from tyje where len(id)=2")
        itemTable = New DataTable
        itemTable = DataAccess3.ReportGateway.LoadTable("select * from tyje")
        view1.Table = itemTable
        view2.Table = itemTable
        view3.Table = itemTable
        For i = 0 To dt.Rows.Count - 1
            ' DoEvents lets the form process messages while a large tree is being filled.
            My.Application.DoEvents()
            ' Create the node.  
            level1 = root.Nodes.Add(CStr(dt.Rows(i)(0)), CStr(dt.Rows(i)(1)))
            '筛选二级数据
            view1.RowFilter = "id like '" & dt.Rows(i)(0) & "%' and len(id)=" & dt.Rows(i)(0).ToString().Length + 4
            For j = 0 To view1.Count - 1
                My.Application.DoEvents()
                ' Create the node.
                level2 = level1.Nodes.Add(view1(j)(0).ToString(), view1(j)(1).ToString())
                view2.RowFilter = "id like '" & view1(j)(0) & "%' and len(id)=" & view1(j)(0).ToString().Length + 4
                For k = 0 To view2.Count - 1
                    My.Application.DoEvents()
                    level3 = level2.Nodes.Add(view2(k)(0).ToString(), view2(k)(1).ToString())
                    view3.RowFilter = "id like '" & view2(k)(0) & "%' and len(id)=" & view2(k)(0).ToString().Length + 4
                    For m = 0 To view3.Count - 1
                        My.Application.DoEvents()
                        level4 = level3.Nodes.Add(view3(m)(0).ToString(), view3(m)(1).ToString())
                    Next
                Next
            Next
        Next
        TreeView1.Nodes(0).Expand()
    End Sub

    '选中新增
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim dt As DataTable
        Dim level As Integer
        dt = New DataTable
        ' Level 0 is the fixed root folder node, and levels 1 to 4 are category nodes, so only
        ' those levels query the table.
        level = Me.TreeView1.SelectedNode.Level
        If level = 0 Then
            Me.Tbh.Text = ""
            Me.Tmc.Text = ""
        Else
            If (1 <= level AndAlso level <= 4) Then
                ' Quotes in the id are doubled so the text stays a single SQL string literal.
                dt = DataAccess3.ReportGateway.LoadTable("select * from tyje where id='" & Me.TreeView1.SelectedNode.Name.Replace("'", "''") & "'")
                Me.Tbh.Text = dt.Rows(0)("tjename").ToString()
                Me.Tmc.Text = dt.Rows(0)("mingxi").ToString()
            End If
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim frm As New PageBrowserForm
        frm.ShowDialog()
        ' The tree is rebuilt only after the modal dialog has closed.
        Call LoadTree()
    End Sub

    Private Sub ShowTotal()
        Me.Tyje.Text = CStr(DataAccess3.ReportGateway.ReadTotal())
    End Sub

    '保存
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Checks run in order. An empty detail is reported before a missing amount.
        If (Me.Tmc.Text = "") Then
            Dim frm As New WelcomeDialog("请填写明细", "提示")
            frm.ShowDialog()
        ElseIf (Val(Me.Tje.Text) = 0) Then
            Dim frm As New WelcomeDialog("请填写总额", "提示")
            frm.ShowDialog()
            Me.Tje.Focus()
        Else
            Dim jine As New AuditRecord
            ' Formatting to a date-only string and converting back drops the time part, leaving
            ' midnight of the chosen day.
            jine.CreatedOn = CDate(Format(Me.DateTimePicker1.Value, "yyyy-MM-dd"))
            jine.Name = Me.Tbh.Text
            jine.Code = Me.Tmc.Text
            ' The previous balance is taken from the displayed total. For example, a total of 500
            ' and an amount of 120 give a balance of 620.
            jine.PreviousBalance = Val(Me.Tyje.Text)
            jine.Amount = Val(Me.Tje.Text)
            jine.Balance = jine.PreviousBalance + jine.Amount
            jine.Remark = ""
            jine.Description = "支出"
            jine.Status = Me.Tbz.Text
            If (DataAccess3.ReportGateway.InsertRecord(jine)) Then
                If (Me.CheckBox1.Checked = False) Then
                    Dim frm As New ExitConfirmationForm("保存成功，是否继续录入？", "确认")
                    If frm.ShowDialog() = System.Windows.Forms.DialogResult.No Then
                        ' Closing the form does not stop this method, so ShowTotal below still
                        ' runs afterwards.
                        Me.Close()
                    End If
                    Me.ShowTotal()
                Else
                    Me.ShowTotal()
                    Dim frm As New WelcomeDialog("保存成功", "提示")
                    frm.ShowDialog()
                End If
            End If
            ' The amount box is cleared after every save attempt that passed validation, whether
            ' the insert succeeded or not.
            Me.Tje.Text = ""
        End If
    End Sub

    Private Sub Tje_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tje.KeyPress

        Dim keyAsc As Integer
        keyAsc = Asc(e.KeyChar)
        ' Pressing Enter is turned into a Tab, which moves focus to the next control without
        ' typing a character.
        If keyAsc = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf keyAsc >= Keys.D0 AndAlso keyAsc <= Keys.D9 Then
            e.Handled = False
        ElseIf keyAsc = Keys.Back Then
            e.Handled = False
        ElseIf keyAsc = 46 Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

End Class
End Namespace
