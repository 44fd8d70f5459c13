Imports Messages
Imports ExitDialogs
Imports Models
Imports Reporting
Imports PageBrowser
Namespace DataFilter
Partial Class DataFilterForm
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle 'where Me = your form
        Call sz()
        Call ShowTotal()
        Me.Tje.Focus()
    End Sub

    ''' <summary>
    ''' 生成树
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sz()
        Dim e As TreeNode
        Dim o As TreeNode
        Dim s As TreeNode
        Dim as1 As TreeNode
        Dim ns As TreeNode
        Dim as2 As DataTable
        Dim ks As DataView
        Dim lj As DataView
        Dim lk As DataView
        Dim lk2 As DataTable
        Dim a, b, cx, cy As Integer
        '增加根节点/成员（Add）
        e = New TreeNode()
        o = New TreeNode()
        s = New TreeNode()
        as1 = New TreeNode()
        ns = New TreeNode()
        as2 = New DataTable()
        lj = New DataView
        lk = New DataView
        ks = New DataView
        TreeView1.Nodes.Clear()
        ' 增加TreeNode  
        e = TreeView1.Nodes.Add("", "当前账号文件夹")
        '查询数据库
        as2 = DataAccess3.ReportGateway.LoadTable("select * from tyje where len(id)=2")
        lk2 = New DataTable
        ' The full table is loaded once, and the three views below filter it in memory for levels
        ' two to four.
        lk2 = DataAccess3.ReportGateway.LoadTable("select * from tyje")
        lj.Table = lk2
        lk.Table = lk2
        ks.Table = lk2
        For a = 0 To as2.Rows.Count - 1
            ' Keeps the window responsive while a large tree is built.
            My.Application.DoEvents()
            ' Create the node.  
            o = e.Nodes.Add(CStr(as2.Rows(a)(0)), CStr(as2.Rows(a)(1)))
            '筛选二级数据
            lj.RowFilter = "id like '" & as2.Rows(a)(0) & "%' and len(id)=" & as2.Rows(a)(0).ToString().Length + 4
            For cx = 0 To lj.Count - 1
                My.Application.DoEvents()
                ' Create the node.
                s = o.Nodes.Add(lj(cx)(0).ToString(), lj(cx)(1).ToString())
                lk.RowFilter = "id like '" & lj(cx)(0) & "%' and len(id)=" & lj(cx)(0).ToString().Length + 4
                For cy = 0 To lk.Count - 1
                    My.Application.DoEvents()
                    as1 = s.Nodes.Add(lk(cy)(0).ToString(), lk(cy)(1).ToString())
                    ks.RowFilter = "id like '" & lk(cy)(0) & "%' and len(id)=" & lk(cy)(0).ToString().Length + 4
                    For b = 0 To ks.Count - 1
                        My.Application.DoEvents()
                        ns = as1.Nodes.Add(ks(b)(0).ToString(), ks(b)(1).ToString())
                    Next
                Next
            Next
        Next
        TreeView1.Nodes(0).Expand()
    End Sub

    '选中新增
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim aa As DataTable
        Dim level As Integer
        aa = New DataTable
        level = Me.TreeView1.SelectedNode.Level
        ' The root holds no record, so the fields are cleared instead of queried.
        If level = 0 Then
            Me.Tbh.Text = ""
            Me.Tmc.Text = ""
        Else
            If (1 <= level AndAlso level <= 4) Then
                ' The node's Name holds its id. Single quotes are doubled so the id stays inside
                ' the SQL literal.
                aa = DataAccess3.ReportGateway.LoadTable("select * from tyje where id='" & Me.TreeView1.SelectedNode.Name.Replace("'", "''") & "'")
                Me.Tbh.Text = aa.Rows(0)("tjename").ToString()
                Me.Tmc.Text = aa.Rows(0)("mingxi").ToString()
            End If
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim frm As New PageBrowserForm
        frm.ShowDialog()
        ' Rebuilds the tree so that changes made in the dialog appear.
        Call sz()
    End Sub

    Private Sub ShowTotal()
        Me.Tyje.Text = CStr(DataAccess3.ReportGateway.ReadTotal())
    End Sub

    '保存
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If (Me.Tmc.Text = "") Then
            Dim frm As New WelcomeDialog("请填写明细", "提示")
            frm.ShowDialog()
        ElseIf (Val(Me.Tje.Text) = 0) Then
            Dim frm As New WelcomeDialog("请填写总额", "提示")
            frm.ShowDialog()
            Me.Tje.Focus()
        Else
            Dim jine As New AuditRecord
            ' Formatting to a date-only string and back drops the time of day.
            jine.CreatedOn = CDate(Format(Me.DateTimePicker1.Value, "yyyy-MM-dd"))
            jine.Name = Me.Tbh.Text
            jine.Code = Me.Tmc.Text
            jine.Width = Val(Me.Tyje.Text)
            jine.Height = Val(Me.Tje.Text)
            ' Stores the current total plus this amount, e.g. 100 shown and 25 entered gives 125.
            jine.Weight = jine.Width + jine.Height
            jine.Remark = ""
            jine.Description = "支出"
            jine.Status = Me.Tbz.Text
            If (DataAccess3.ReportGateway.InsertRecord(jine)) Then
                If (Me.CheckBox1.Checked = False) Then
                    Dim frm As New ExitConfirmationForm("保存成功，是否继续录入？", "确认")
                    If frm.ShowDialog() = System.Windows.Forms.DialogResult.No Then
                        Me.Close()
                    End If
                    Me.ShowTotal()
                Else
                    Me.ShowTotal()
                    Dim frm As New WelcomeDialog("保存成功", "提示")
                    frm.ShowDialog()
                End If
            End If
            ' The amount is cleared after every save attempt, whether or not it succeeded.
            Me.Tje.Text = ""
        End If
    End Sub

    Private Sub KeyEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tje.KeyPress

        Dim s, as1 As Integer
        s = Asc(e.KeyChar)
        as1 = s
        ' Enter moves to the next field. Only digits, backspace (8) and the period (46) are typed
        ' through.
        If as1 = 13 Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf as1 >= 48 AndAlso as1 <= 57 Then
            e.Handled = False
        ElseIf as1 = 8 Then
            e.Handled = False
        ElseIf as1 = 46 Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

End Class
End Namespace
