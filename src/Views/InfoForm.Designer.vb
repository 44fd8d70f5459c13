Namespace Views
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoForm
    Inherits App.Ui.GradientPanelForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MyPanel1 = New App.Panels2.DoubleBufferedPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MyTextBox1 = New CustomTextBox.ContextMenuTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'MyPanel1
        '
        Me.MyPanel1.BackColor = System.Drawing.Color.Transparent
        Me.MyPanel1.BackgroundImage = AppResources.ImageResources.LoadBitmap2442()
        Me.MyPanel1.Location = New System.Drawing.Point(31, 46)
        Me.MyPanel1.Name = eh.StringTable.pjp(16768)
        Me.MyPanel1.Size = New System.Drawing.Size(129, 131)
        Me.MyPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font(eh.StringTable.pjp(7218), 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(166, 55)
        Me.Label1.Name = eh.StringTable.pjp(3012)
        Me.Label1.Size = New System.Drawing.Size(135, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = eh.StringTable.pjp(39068)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(169, 96)
        Me.Label2.Name = eh.StringTable.pjp(3164)
        Me.Label2.Size = New System.Drawing.Size(89, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = eh.StringTable.pjp(39082)
        '
        'MyTextBox1
        '
        Me.MyTextBox1.Font = New System.Drawing.Font(eh.StringTable.pjp(2554), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MyTextBox1.Location = New System.Drawing.Point(170, 119)
        Me.MyTextBox1.MaxLength = 15
        Me.MyTextBox1.Name = eh.StringTable.pjp(7646)
        Me.MyTextBox1.PasswordChar = ChrW(9679)
        Me.MyTextBox1.ShortcutsEnabled = False
        Me.MyTextBox1.PromptText = ""
        Me.MyTextBox1.Size = New System.Drawing.Size(175, 33)
        Me.MyTextBox1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font(eh.StringTable.pjp(7218), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Brown
        Me.Label3.Location = New System.Drawing.Point(174, 163)
        Me.Label3.Name = eh.StringTable.pjp(2566)
        Me.Label3.Size = New System.Drawing.Size(0, 12)
        Me.Label3.TabIndex = 5
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.LinkLabel1.Location = New System.Drawing.Point(316, 163)
        Me.LinkLabel1.Name = eh.StringTable.pjp(2598)
        Me.LinkLabel1.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabel1.TabIndex = 87
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = eh.StringTable.pjp(39100)
        '
        'InfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MyTextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MyPanel1)
        Me.Name = eh.StringTable.pjp(5270)
        Me.ShowIcon = False
        Me.Movable = False
        Me.Text = eh.StringTable.pjp(5270)
        Me.Controls.SetChildIndex(Me.MyPanel1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.MyTextBox1, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.LinkLabel1, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MyPanel1 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MyTextBox1 As CustomTextBox.ContextMenuTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
End Namespace
