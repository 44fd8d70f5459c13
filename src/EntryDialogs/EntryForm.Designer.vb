Namespace EntryDialogs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        Try
            If e AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(e)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.MyPanel3 = New App.Panels2.DoubleBufferedPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ItemCodeField = New CustomTextBox.ContextMenuTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ItemNameField = New CustomTextBox.ContextMenuTextBox()
        Me.TextBox1 = New CustomTextBox.ContextMenuTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReasonField = New CustomTextBox.ContextMenuTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AmountField = New CustomTextBox.ContextMenuTextBox()
        Me.MyPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.OK_Button.Location = New System.Drawing.Point(152, 297)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 30)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "提交"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(225, 297)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 30)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'MyPanel3
        '
        Me.MyPanel3.Controls.Add(Me.OK_Button)
        Me.MyPanel3.Controls.Add(Me.Label8)
        Me.MyPanel3.Controls.Add(Me.Cancel_Button)
        Me.MyPanel3.Controls.Add(Me.DateTimePicker1)
        Me.MyPanel3.Controls.Add(Me.Label7)
        Me.MyPanel3.Controls.Add(Me.Label5)
        Me.MyPanel3.Controls.Add(Me.ItemCodeField)
        Me.MyPanel3.Controls.Add(Me.Label6)
        Me.MyPanel3.Controls.Add(Me.ItemNameField)
        Me.MyPanel3.Controls.Add(Me.TextBox1)
        Me.MyPanel3.Controls.Add(Me.Label2)
        Me.MyPanel3.Controls.Add(Me.Label4)
        Me.MyPanel3.Controls.Add(Me.Label1)
        Me.MyPanel3.Controls.Add(Me.ReasonField)
        Me.MyPanel3.Controls.Add(Me.Label3)
        Me.MyPanel3.Controls.Add(Me.AmountField)
        Me.MyPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyPanel3.Location = New System.Drawing.Point(0, 0)
        Me.MyPanel3.Name = "MyPanel3"
        Me.MyPanel3.Size = New System.Drawing.Size(334, 343)
        Me.MyPanel3.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(37, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "状态："
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(107, 129)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(107, 21)
        Me.DateTimePicker1.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(223, 167)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "总金额"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(223, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "总金额"
        '
        'ItemCodeField
        '
        Me.ItemCodeField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemCodeField.Location = New System.Drawing.Point(107, 30)
        Me.ItemCodeField.MaxLength = 200
        Me.ItemCodeField.Name = "ItemCodeField"
        Me.ItemCodeField.ReadOnly = True
        Me.ItemCodeField.PromptText = ""
        Me.ItemCodeField.ShowCustomMenu = True
        Me.ItemCodeField.Size = New System.Drawing.Size(186, 21)
        Me.ItemCodeField.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "编号："
        '
        'ItemNameField
        '
        Me.ItemNameField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemNameField.Location = New System.Drawing.Point(107, 62)
        Me.ItemNameField.MaxLength = 200
        Me.ItemNameField.Name = "ItemNameField"
        Me.ItemNameField.ReadOnly = True
        Me.ItemNameField.PromptText = ""
        Me.ItemNameField.ShowCustomMenu = True
        Me.ItemNameField.Size = New System.Drawing.Size(186, 21)
        Me.ItemNameField.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(107, 95)
        Me.TextBox1.MaxLength = 200
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.PromptText = ""
        Me.TextBox1.ShowCustomMenu = True
        Me.TextBox1.Size = New System.Drawing.Size(107, 21)
        Me.TextBox1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "名称："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(37, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "x3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "体重(g)："
        '
        'ReasonField
        '
        Me.ReasonField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReasonField.Location = New System.Drawing.Point(107, 199)
        Me.ReasonField.MaxLength = 200
        Me.ReasonField.Multiline = True
        Me.ReasonField.Name = "ReasonField"
        Me.ReasonField.PromptText = ""
        Me.ReasonField.ShowCustomMenu = True
        Me.ReasonField.Size = New System.Drawing.Size(186, 81)
        Me.ReasonField.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(37, 202)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "单价："
        '
        'AmountField
        '
        Me.AmountField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AmountField.Location = New System.Drawing.Point(107, 163)
        Me.AmountField.MaxLength = 20
        Me.AmountField.Name = "AmountField"
        Me.AmountField.PromptText = ""
        Me.AmountField.ShowCustomMenu = True
        Me.AmountField.Size = New System.Drawing.Size(107, 21)
        Me.AmountField.TabIndex = 4
        Me.AmountField.TextDataType = CustomTextBox.ContextMenuTextBox.TextKind.Decimal
        '
        'EntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(334, 343)
        Me.Controls.Add(Me.MyPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EntryForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.MyPanel3.ResumeLayout(False)
        Me.MyPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents MyPanel3 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ItemCodeField As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ItemNameField As CustomTextBox.ContextMenuTextBox
    Friend WithEvents TextBox1 As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ReasonField As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AmountField As CustomTextBox.ContextMenuTextBox
End Class
End Namespace
