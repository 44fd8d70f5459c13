Namespace App.Login
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
    Inherits Global.App.Ui.GradientPanelForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        validator1 = New Itboy.Components.Validator(components)
        MyTextBox4 = New Global.CustomTextBox.ContextMenuTextBox()
        MyTextBox3 = New Global.CustomTextBox.ContextMenuTextBox()
        MyTextBox1 = New Global.CustomTextBox.ContextMenuTextBox()
        Label8 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        CommandLink1 = New Global.dw.CommandLink()
        pictureBox2 = New System.Windows.Forms.PictureBox()
        Label6 = New System.Windows.Forms.Label()
        MyTextBox5 = New Global.CustomTextBox.ContextMenuTextBox()
        CType(pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' MyTextBox4
        ' 
        validator1.SetComparedControl(MyTextBox4, MyTextBox3)
        validator1.SetCompareMessage(MyTextBox4, "密码不一致")
        validator1.SetCompareOperator(MyTextBox4, Itboy.Components.ValidationCompareOperator.Equal)
        MyTextBox4.Font = New System.Drawing.Font("微软雅黑", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(134))
        MyTextBox4.ForeColor = System.Drawing.Color.Black
        MyTextBox4.Location = New System.Drawing.Point(121, 181)
        MyTextBox4.MaxLength = 15
        MyTextBox4.Name = "MyTextBox4"
        MyTextBox4.PasswordChar = "●"c
        validator1.SetRequiredMessage(MyTextBox4, Global.eh.StringTable.GetString(14736))
        MyTextBox4.PromptText = ""
        MyTextBox4.ShowCustomMenu = True
        MyTextBox4.Size = New System.Drawing.Size(243, 33)
        MyTextBox4.TabIndex = 2
        validator1.SetType(MyTextBox4, Itboy.Components.ValidationType.Required Or Itboy.Components.ValidationType.Compare)
        ' 
        ' MyTextBox3
        ' 
        MyTextBox3.Font = New System.Drawing.Font("微软雅黑", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(134))
        MyTextBox3.ForeColor = System.Drawing.Color.Black
        MyTextBox3.Location = New System.Drawing.Point(121, 121)
        MyTextBox3.MaxLength = 15
        MyTextBox3.Name = "MyTextBox3"
        MyTextBox3.PasswordChar = "●"c
        validator1.SetRegularExpression(MyTextBox3, ".*@.*")
        validator1.SetRegularExpressionMessage(MyTextBox3, "请输入验证码")
        validator1.SetRequiredMessage(MyTextBox3, "请输入验证码")
        MyTextBox3.PromptText = ""
        MyTextBox3.ShowCustomMenu = True
        MyTextBox3.Size = New System.Drawing.Size(243, 33)
        MyTextBox3.TabIndex = 1
        validator1.SetType(MyTextBox3, Itboy.Components.ValidationType.Required Or Itboy.Components.ValidationType.RegularExpression)
        ' 
        ' MyTextBox1
        ' 
        MyTextBox1.Font = New System.Drawing.Font("微软雅黑", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(134))
        MyTextBox1.ForeColor = System.Drawing.Color.Black
        MyTextBox1.Location = New System.Drawing.Point(121, 62)
        MyTextBox1.MaxLength = 15
        MyTextBox1.Name = "MyTextBox1"
        MyTextBox1.PasswordChar = "●"c
        validator1.SetRegularExpression(MyTextBox1, ".*@.*")
        validator1.SetRegularExpressionMessage(MyTextBox1, "请输入验证码")
        validator1.SetRequiredMessage(MyTextBox1, "请输入验证码")
        MyTextBox1.PromptText = ""
        MyTextBox1.ShowCustomMenu = True
        MyTextBox1.Size = New System.Drawing.Size(243, 33)
        MyTextBox1.TabIndex = 0
        validator1.SetType(MyTextBox1, Itboy.Components.ValidationType.Required Or Itboy.Components.ValidationType.RegularExpression)
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.BackColor = System.Drawing.Color.Transparent
        Label8.ForeColor = System.Drawing.Color.Gray
        Label8.Location = New System.Drawing.Point(121, 157)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(233, 12)
        Label8.TabIndex = 106
        Label8.Text = "请输入验证码"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.BackColor = System.Drawing.Color.Transparent
        Label4.Font = New System.Drawing.Font("微软雅黑", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(134))
        Label4.Location = New System.Drawing.Point(32, 185)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(88, 25)
        Label4.TabIndex = 105
        Label4.Text = "新密码"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.BackColor = System.Drawing.Color.Transparent
        Label3.Font = New System.Drawing.Font("微软雅黑", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(134))
        Label3.Location = New System.Drawing.Point(32, 125)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(69, 25)
        Label3.TabIndex = 104
        Label3.Text = "旧密码"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Font = New System.Drawing.Font("微软雅黑", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(134))
        Label1.Location = New System.Drawing.Point(32, 66)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(69, 25)
        Label1.TabIndex = 108
        Label1.Text = "看不清楚"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.BackColor = System.Drawing.Color.Transparent
        Label2.ForeColor = System.Drawing.Color.Gray
        Label2.Location = New System.Drawing.Point(121, 98)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(233, 12)
        Label2.TabIndex = 109
        Label2.Text = "请输入验证码"
        ' 
        ' CommandLink1
        ' 
        CommandLink1.BackColor = System.Drawing.Color.LightSkyBlue
        CommandLink1.Highlight = True
        CommandLink1.Title = ""
        CommandLink1.Font = New System.Drawing.Font("微软雅黑", 12.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CommandLink1.Note = "确定"
        CommandLink1.Picture = Nothing
        CommandLink1.Location = New System.Drawing.Point(121, 278)
        CommandLink1.Name = "CommandLink1"
        CommandLink1.Size = New System.Drawing.Size(243, 39)
        CommandLink1.TabIndex = 4
        ' 
        ' pictureBox2
        ' 
        pictureBox2.BackColor = System.Drawing.Color.White
        pictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        pictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        pictureBox2.Location = New System.Drawing.Point(303, 231)
        pictureBox2.Name = "pictureBox2"
        pictureBox2.Size = New System.Drawing.Size(55, 25)
        pictureBox2.TabIndex = 113
        pictureBox2.TabStop = False
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.BackColor = System.Drawing.Color.Transparent
        Label6.Font = New System.Drawing.Font("微软雅黑", 12.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(134))
        Label6.ForeColor = System.Drawing.Color.FromArgb(60, 60, 60)
        Label6.Location = New System.Drawing.Point(121, 232)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(58, 22)
        Label6.TabIndex = 112
        Label6.Text = "   数据库重复"
        ' 
        ' MyTextBox5
        ' 
        MyTextBox5.Font = New System.Drawing.Font("微软雅黑", 12.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(134))
        MyTextBox5.Location = New System.Drawing.Point(185, 229)
        MyTextBox5.MaxLength = 4
        MyTextBox5.Name = "MyTextBox5"
        MyTextBox5.PromptText = ""
        MyTextBox5.ShowCustomMenu = True
        MyTextBox5.Size = New System.Drawing.Size(111, 29)
        MyTextBox5.TabIndex = 3
        ' 
        ' LoginForm
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 12.0F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(421, 342)
        Controls.Add(pictureBox2)
        Controls.Add(Label6)
        Controls.Add(MyTextBox5)
        Controls.Add(CommandLink1)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(MyTextBox1)
        Controls.Add(Label8)
        Controls.Add(Label4)
        Controls.Add(Label3)
        Controls.Add(MyTextBox4)
        Controls.Add(MyTextBox3)
        Name = "密码修改"
        ShowIcon = False
        Movable = False
        Text = "密码修改"
        Controls.SetChildIndex(MyTextBox3, 0)
        Controls.SetChildIndex(MyTextBox4, 0)
        Controls.SetChildIndex(Label3, 0)
        Controls.SetChildIndex(Label4, 0)
        Controls.SetChildIndex(Label8, 0)
        Controls.SetChildIndex(MyTextBox1, 0)
        Controls.SetChildIndex(Label1, 0)
        Controls.SetChildIndex(Label2, 0)
        Controls.SetChildIndex(CommandLink1, 0)
        Controls.SetChildIndex(MyTextBox5, 0)
        Controls.SetChildIndex(Label6, 0)
        Controls.SetChildIndex(pictureBox2, 0)
        CType(pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private WithEvents validator1 As Itboy.Components.Validator
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MyTextBox4 As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents MyTextBox3 As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MyTextBox1 As Global.CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CommandLink1 As Global.dw.CommandLink
    Private WithEvents pictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MyTextBox5 As Global.CustomTextBox.ContextMenuTextBox
End Class
End Namespace
