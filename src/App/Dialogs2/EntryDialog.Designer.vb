Namespace App.Dialogs2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryDialog
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PngButton1 = New Global.dp.PngButton()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.MyPanel3 = New Global.App.Panels2.DoubleBufferedPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Tbh = New Global.CustomTextBox.ContextMenuTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Tmc = New Global.CustomTextBox.ContextMenuTextBox()
        Me.TextBox1 = New Global.CustomTextBox.ContextMenuTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tbz = New Global.CustomTextBox.ContextMenuTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tje = New Global.CustomTextBox.ContextMenuTextBox()
        Me.MyPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PngButton1
        '
        Me.PngButton1.BackColor = System.Drawing.Color.Transparent
        Me.PngButton1.NormalImage = Nothing
        Me.PngButton1.Caption = ""
        Me.PngButton1.HoverImage = Nothing
        Me.PngButton1.Alpha = 255
        Me.PngButton1.TransparentColor = System.Drawing.Color.White
        Me.PngButton1.DisabledImage = Nothing
        Me.PngButton1.Location = New System.Drawing.Point(328, 0)
        Me.PngButton1.Name = "PngButton1"
        Me.PngButton1.Size = New System.Drawing.Size(45, 30)
        Me.PngButton1.TabIndex = 10
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(150, 290)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 30)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "确定"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(228, 290)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 30)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'MyPanel3
        '
        Me.MyPanel3.Controls.Add(Me.Cancel_Button)
        Me.MyPanel3.Controls.Add(Me.OK_Button)
        Me.MyPanel3.Controls.Add(Me.Label8)
        Me.MyPanel3.Controls.Add(Me.DateTimePicker1)
        Me.MyPanel3.Controls.Add(Me.Label7)
        Me.MyPanel3.Controls.Add(Me.Label5)
        Me.MyPanel3.Controls.Add(Me.Tbh)
        Me.MyPanel3.Controls.Add(Me.Label6)
        Me.MyPanel3.Controls.Add(Me.Tmc)
        Me.MyPanel3.Controls.Add(Me.TextBox1)
        Me.MyPanel3.Controls.Add(Me.Label2)
        Me.MyPanel3.Controls.Add(Me.Label4)
        Me.MyPanel3.Controls.Add(Me.Label1)
        Me.MyPanel3.Controls.Add(Me.Tbz)
        Me.MyPanel3.Controls.Add(Me.Label3)
        Me.MyPanel3.Controls.Add(Me.Tje)
        Me.MyPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyPanel3.Location = New System.Drawing.Point(0, 0)
        Me.MyPanel3.Name = "MyPanel3"
        Me.MyPanel3.Size = New System.Drawing.Size(338, 342)
        Me.MyPanel3.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "实际时间："
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(110, 122)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(107, 21)
        Me.DateTimePicker1.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(226, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "现金收支："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(226, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "现金收支："
        '
        'Tbh
        '
        Me.Tbh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tbh.Location = New System.Drawing.Point(110, 23)
        Me.Tbh.MaxLength = 200
        Me.Tbh.Name = "Tbh"
        Me.Tbh.ReadOnly = True
        Me.Tbh.PromptText = ""
        Me.Tbh.ShowCustomMenu = True
        Me.Tbh.Size = New System.Drawing.Size(186, 21)
        Me.Tbh.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "账户价值："
        '
        'Tmc
        '
        Me.Tmc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tmc.Location = New System.Drawing.Point(110, 55)
        Me.Tmc.MaxLength = 200
        Me.Tmc.Name = "Tmc"
        Me.Tmc.ReadOnly = True
        Me.Tmc.PromptText = ""
        Me.Tmc.ShowCustomMenu = True
        Me.Tmc.Size = New System.Drawing.Size(186, 21)
        Me.Tmc.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(110, 88)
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
        Me.Label2.Location = New System.Drawing.Point(40, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "编号："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "本次收支："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "银行卡收支："
        '
        'Tbz
        '
        Me.Tbz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tbz.Location = New System.Drawing.Point(110, 192)
        Me.Tbz.MaxLength = 200
        Me.Tbz.Multiline = True
        Me.Tbz.Name = "Tbz"
        Me.Tbz.PromptText = ""
        Me.Tbz.ShowCustomMenu = True
        Me.Tbz.Size = New System.Drawing.Size(186, 81)
        Me.Tbz.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 195)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "备       注："
        '
        'Tje
        '
        Me.Tje.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tje.Location = New System.Drawing.Point(110, 156)
        Me.Tje.MaxLength = 20
        Me.Tje.Name = "Tje"
        Me.Tje.PromptText = ""
        Me.Tje.ShowCustomMenu = True
        Me.Tje.Size = New System.Drawing.Size(107, 21)
        Me.Tje.TabIndex = 4
        Me.Tje.TextDataType = Global.CustomTextBox.ContextMenuTextBox.TextKind.Number
        '
        'EntryDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(338, 342)
        Me.Controls.Add(Me.MyPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EntryDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EntryDialog"
        Me.MyPanel3.ResumeLayout(False)
        Me.MyPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents MyPanel3 As Global.App.Panels2.DoubleBufferedPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Tbh As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Tmc As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents TextBox1 As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tbz As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tje As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents PngButton1 As Global.dp.PngButton
End Class
End Namespace
