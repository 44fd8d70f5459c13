' Lets the user browse a category tree read through the data gateway, pick an item, and save an
' amount as an expense record that lowers the running balance. On load the tree is built and the
' balance is shown. Selecting a node copies its code and name into the entry boxes, and the add
' button turns those boxes and the displayed balance into an AuditRecord. After a successful
' insert the balance is read again, and the tree is rebuilt whenever the page browser dialog
' closes.
Namespace RecordBrowser
Partial Class RecordBrowserForm
    ''' <summary>
    ''' 载入主窗体事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecordBrowserForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' A fixed single border keeps the user from resizing the form.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        reflash_TreeView() '刷新类别树
        show_Total()
        Me.AmountBox.Focus()
    End Sub

    ''' <summary>
    ''' 刷新类别树
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflash_TreeView()
        Dim N_Root As New TreeNode
        Dim N_Father As New TreeNode
        Dim N_Child As New TreeNode
        Dim N_net As New TreeNode
        Dim N_Leaf As New TreeNode
        Dim DT As New DataTable
        Dim DV1 As New DataView
        Dim DV2 As New DataView
        Dim DV3 As New DataView
        ' Clearing first lets this method be called again, as ToolStripButton1_Click does, without
        ' duplicating nodes.
        Me.TreeView1.Nodes.Clear()  '构建之前清空树
        N_Root = Me.TreeView1.Nodes.Add("", eh.StringTable.pjp(21986))
        DT = DataAccess3.ReportGateway.LoadTable(eh.StringTable.pjp(21998))
        Dim DT_All As New DataTable
        DT_All = DataAccess3.ReportGateway.LoadTable(eh.StringTable.pjp(24878))
        ' All three views share one table but each keeps its own RowFilter, so a deeper level's
        ' filter never disturbs the enclosing loop's rows.
        DV1.Table = DT_All
        DV2.Table = DT_All
        DV3.Table = DT_All
        ' Builds at most four levels under the root. Each node is keyed by column 0 and labelled
        ' by column 1, which is the key later read back as SelectedNode.Name.
        For L1 = 0 To DT.Rows.Count - 1
            ' DoEvents keeps the form repainting during a long build.
            My.Application.DoEvents()
            N_Father = N_Root.Nodes.Add(CStr(DT.Rows(L1)(0)), CStr(DT.Rows(L1)(1))) '创建一级节点
            ' The filter combines the parent's key with that key's length plus 4; for a parent key
            ' of length 4 the appended number is 8.
            DV1.RowFilter = eh.StringTable.pjp(22294) & DT.Rows(L1)(0) & eh.StringTable.pjp(22320) & (DT.Rows(L1)(0).ToString.Length + 4)
            For L2 = 0 To DV1.Count - 1
                My.Application.DoEvents()
                N_Child = N_Father.Nodes.Add(DV1(L2)(0).ToString, DV1(L2)(1).ToString) '创建一个子节点
                DV2.RowFilter = eh.StringTable.pjp(22294) & DV1(L2)(0) & eh.StringTable.pjp(22320) & (DV1(L2)(0).ToString.Length + 4)
                For L3 = 0 To DV2.Count - 1
                    My.Application.DoEvents()
                    N_net = N_Child.Nodes.Add(DV2(L3)(0).ToString, DV2(L3)(1).ToString) '创建一个第二个子节点
                    DV3.RowFilter = eh.StringTable.pjp(22294) & DV2(L3)(0) & eh.StringTable.pjp(22320) & (DV2(L3)(0).ToString.Length + 4)
                    For L4 = 0 To DV3.Count - 1
                        My.Application.DoEvents()
                        N_Leaf = N_net.Nodes.Add(DV3(L4)(0).ToString, DV3(L4)(1).ToString)
                    Next
                Next
            Next
        Next
        ' Only the root is expanded, so just the first level shows.
        Me.TreeView1.Nodes(0).Expand()
    End Sub

    Private Sub show_Total()
        Me.BalanceBox.Text = CStr(DataAccess3.ReportGateway.ReadTotal())
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim DT As New DataTable
        Dim N_Level As Integer = Me.TreeView1.SelectedNode.Level
        ' The root (level 0) has no record of its own, so the code and name boxes are cleared
        ' instead.
        If N_Level = 0 Then
            Me.ItemCodeBox.Text = ""
            Me.ItemNameBox.Text = ""
        ElseIf N_Level >= 1 AndAlso N_Level <= 4 Then
            DT = DataAccess3.ReportGateway.LoadTable(eh.StringTable.pjp(22362) & Me.TreeView1.SelectedNode.Name & eh.StringTable.pjp(6766))
            ' Only the first row of the lookup is used.
            Me.ItemCodeBox.Text = DT.Rows(0)(eh.StringTable.pjp(21540)).ToString
            Me.ItemNameBox.Text = DT.Rows(0)(eh.StringTable.pjp(21552)).ToString
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim frm As New PageBrowser.PageBrowserForm
        frm.ShowDialog()
        frm.Dispose()
        ' Rebuilding after the dialog closes makes the tree match whatever the table holds then.
        reflash_TreeView()
    End Sub

    '添加信息
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.ItemNameBox.Text = "" Then
            Dim Msg1 As New Messages.WelcomeDialog(eh.StringTable.pjp(22596), eh.StringTable.pjp(4044))
            Msg1.ShowDialog()
            Msg1.Dispose()
        ElseIf Val(Me.AmountBox.Text) = 0 Then
            Dim Msg2 As New Messages.WelcomeDialog(eh.StringTable.pjp(22618), eh.StringTable.pjp(4044))
            Msg2.ShowDialog()
            Msg2.Dispose()
            Me.AmountBox.Focus()
        Else
            Dim record As New Models.AuditRecord
            ' Round-tripping through a formatted string keeps only the parts of the picked date
            ' that the format pattern retains.
            record.CreatedOn = CDate(Format(Me.DateTimePicker1.Value, eh.StringTable.pjp(3940)))
            record.Name = Me.ItemCodeBox.Text
            record.Code = Me.ItemNameBox.Text
            ' PreviousBalance is read back from BalanceBox, which show_Total fills. The balance is therefore
            ' only as current as the last show_Total call.
            record.PreviousBalance = Val(Me.BalanceBox.Text)
            ' Amount stores the amount negated, so the entry is saved as an expense. Balance is the
            ' new balance: with BalanceBox showing 500 and an amount of 120, Amount is -120 and
            ' Balance is 380.
            record.Amount = -1 * Val(Me.AmountBox.Text)
            record.Balance = record.PreviousBalance + record.Amount
            record.Remark = ""
            record.Description = eh.StringTable.pjp(2880)
            record.Status = Me.RemarkBox.Text
            If DataAccess3.ReportGateway.InsertRecord(record) Then
                ' When CheckBox1 is unchecked the user is asked whether to continue; answering No
                ' closes the form.
                If Not Me.CheckBox1.Checked Then
                    Dim confirm As New ExitDialogs.ExitConfirmationForm(eh.StringTable.pjp(22636), eh.StringTable.pjp(7242))
                    If confirm.ShowDialog() = DialogResult.No Then
                        Me.Close()
                    End If
                    confirm.Dispose()
                    show_Total()
                Else
                    ' The balance is refreshed before the message, so it is already current when
                    ' the dialog shows.
                    show_Total()
                    Dim Msg3 As New Messages.WelcomeDialog(eh.StringTable.pjp(22880), eh.StringTable.pjp(4044))
                    Msg3.ShowDialog()
                    Msg3.Dispose()
                End If
            End If
            ' The amount is cleared whether or not the insert succeeded.
            Me.AmountBox.Text = ""
        End If
    End Sub
    'Button1_Click-结束——————————————————————————————

    Private Sub AmountBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AmountBox.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Enter ' 回车
                ' Enter is swallowed and replaced by a synthetic keystroke, so no carriage return
                ' reaches the box.
                SendKeys.Send(eh.StringTable.pjp(22668))
                e.Handled = True
            ' Keys.D0 to D9 are 48 to 57, the same values as the characters 0 to 9. Likewise
            ' Keys.Back is 8 (backspace) and Keys.Enter is 13 (carriage return).
            Case Keys.D0 To Keys.D9 ' “0”到“9”数字
                e.Handled = False
            Case Keys.Back ' 退格
                e.Handled = False
            Case 46 ' “.” 小数点
                e.Handled = False
            Case Else '禁止其他按键
                e.Handled = True
        End Select
    End Sub
    'AmountBox_KeyPress-结束——————————————————————————————
End Class
End Namespace
