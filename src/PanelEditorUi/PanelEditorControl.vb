' A user control around MyTextBox1 and PngButton1 that raises Completed when Enter is pressed in
' the text box or the button is clicked, and lets callers get and set both the edited text and the
' prompt text.
Imports System
Imports System.Web
Imports System.Drawing.Drawing2D

Namespace PanelEditorUi
Friend Class PanelEditorControl
 Dim l1 = ""
    Dim l2 = ""

    Friend Delegate Sub CompletedHandler()
    ''' <summary>
    ''' Carries no arguments, so handlers read the result through GetEditorText.
    ''' </summary>
    Public Event Completed As CompletedHandler
    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    '以下模拟 TextBox
    Private Sub MyTextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyTextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Marked handled before raising Completed, so the text box does not also process the
            ' Enter key.
            e.Handled = True
            '由于上面处理了回车键
            RaiseEvent Completed()
        End If


    End Sub
    Private Sub PngButton1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PngButton1.MouseClick

        RaiseEvent Completed()
    End Sub
    Public Function GetEditorText() As String
        Return MyTextBox1.GetInputText()
    End Function

    Public Sub SetEditorText(value As String)
        MyTextBox1.Text = value
    End Sub

    Public Function GetStoredText() As String
        ' Reads PromptText, which is kept apart from the edited text that GetEditorText returns.
        Return MyTextBox1.PromptText
    End Function

    Public Sub SetStoredText(value As String)
        MyTextBox1.PromptText = value
    End Sub

    Sub FocusEditor()
        MyTextBox1.Focus()
    End Sub
End Class
End Namespace
