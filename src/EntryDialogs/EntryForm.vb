' Edits an AuditRecord's amount. The constructor stores the record, Form_Load fills the boxes from
' it, and OK compares the entered amount with the stored one. Unless the amount was raised, OK
' then inserts a new AuditRecord describing the change and returns OK only if that insert
' succeeds.
Imports Models
Imports Messages
Imports Reporting
Imports DataAccess3

Namespace EntryDialogs
Partial Friend Class EntryForm
    ''' <summary>
    ''' Typed as Object, so every use casts it back to AuditRecord.
    ''' </summary>
    Private shuj As Object = New AuditRecord
    Public Sub New(ByVal shuju As AuditRecord)
        InitializeComponent()
        shuj = shuju
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ItemCodeField.Text = CType(shuj, AuditRecord).Name
        ItemNameField.Text = CType(shuj, AuditRecord).Code
        TextBox1.Text = CStr(CType(shuj, AuditRecord).Amount)
        AmountField.Text = CStr(CType(shuj, AuditRecord).Amount)
        AmountField.Focus()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim total As Double
        Dim statusPrefix As String
        Dim mdshuju As AuditRecord
        Dim difference As Double
        Dim charuA As WelcomeDialog
        Dim charua1 As WelcomeDialog
        ' Read before branching and stored as PreviousBalance of the new record.
        total = DataAccess3.ReportGateway.ReadTotal()
        statusPrefix = ""
        ' Val yields 0 for empty or non-numeric text. Stored 100 and entered 80 give 20, so the
        ' lower branch saves 20; entered 120 gives -20.
        difference = CType(shuj, AuditRecord).Amount - Val(AmountField.Text)
        If difference = 0 Then
            ReportGateway.ExecuteCommandText(CType(shuj, AuditRecord).Id.ToString())
            ' With a reason given, the prefix stays empty.
            If ReasonField.Text = "" Then
                statusPrefix = Label6.Text.ToString().Trim("："c) & "无变化"
            End If
        ElseIf difference > 0 Then
            ReportGateway.SaveAmount(CType(shuj, AuditRecord).Amount - Val(AmountField.Text), CType(shuj, AuditRecord).Id)
            statusPrefix = Label6.Text.ToString().Trim("："c) & "减少"
        ElseIf difference < 0 Then
            ' A raised amount only shows this message; nothing is saved and the dialog stays open.
            charuA = New WelcomeDialog("增加会员款", "提交")
            charuA.ShowDialog()
            Exit Sub
        End If
        mdshuju = New AuditRecord
        ' Formatting and reparsing drops the time part of the picker value.
        mdshuju.CreatedOn = CDate(Format(DateTimePicker1.Value, "yyyy-MM-dd"))
        mdshuju.Name = ItemCodeField.Text
        mdshuju.Code = ItemNameField.Text
        mdshuju.PreviousBalance = total
        mdshuju.Amount = Val(AmountField.Text)
        ' Balance is the scalar read above plus the new amount, e.g. 50 + 80 = 130.
        mdshuju.Balance = mdshuju.PreviousBalance + mdshuju.Amount
        mdshuju.Remark = ""
        mdshuju.Description = "记录修改"
        mdshuju.Status = statusPrefix & "记录被修改了：" & CType(shuj, AuditRecord).Status & "原因:" & ReasonField.Text
        If DataAccess3.ReportGateway.InsertRecord(mdshuju) Then
            charua1 = New WelcomeDialog("保存成功", "提交")
            charua1.ShowDialog()
        Else
            ' The record was not saved, so OK is not returned and the dialog stays open.
            charua1 = New WelcomeDialog("保存失败", "提交")
            charua1.ShowDialog()
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub AmountField_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
   Handles AmountField.KeyPress
        Dim keyAsc As Integer
        keyAsc = Asc(e.KeyChar)
        ' Enter moves focus as Tab does; digits, Backspace and 46 (the period) pass, and every
        ' other key is swallowed.
        Select Case keyAsc
            Case Keys.Enter
                SendKeys.Send("{TAB}")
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

End Class
End Namespace
